// Stand-in for the IDE (EnvDTE / CommandBars): the members the add-in never calls, which throw NotImplementedException.
using System;
using System.Collections;
using EnvDTE;
using Microsoft.VisualStudio.CommandBars;
using static IdeHost.NotCalled;

namespace IdeHost
{
    /// <summary>
    /// N is a property, so each read builds a new NotImplementedException for that member to throw,
    /// where the IDE's objects return a value or act.
    /// </summary>
    static class NotCalled { internal static Exception N => new NotImplementedException(); }
    public partial class Dte {
      public string FileName => throw N;
      public AddIns AddIns => throw N;
      public Window MainWindow => throw N;
      public Window ActiveWindow => throw N;
      public vsDisplay DisplayMode { get => throw N; set => throw N; }
      public Commands Commands => throw N;
      public string CommandLineArguments => throw N;
      public bool get_IsOpenFile(string ViewKind, string FileName) => throw N;
      public int LocaleID => throw N;
      public WindowConfigurations WindowConfigurations => throw N;
      public Documents Documents => throw N;
      public Globals Globals => throw N;
      public StatusBar StatusBar => throw N;
      public bool UserControl { get => throw N; set => throw N; }
      public ObjectExtenders ObjectExtenders => throw N;
      public Find Find => throw N;
      public vsIDEMode Mode => throw N;
      public ItemOperations ItemOperations => throw N;
      public Macros Macros => throw N;
      public DTE MacrosIDE => throw N;
      public string RegistryRoot => throw N;
      public ContextAttributes ContextAttributes => throw N;
      public SourceControl SourceControl => throw N;
      public bool SuppressUI { get => throw N; set => throw N; }
      public Debugger Debugger => throw N;
      public string Edition => throw N;
      public void Quit() => throw N;
      public object GetObject(string Name) => throw N;
      public Window OpenFile(string ViewKind, string FileName) => throw N;
      public void ExecuteCommand(string CommandName, string CommandArgs) => throw N;
      public wizardResult LaunchWizard(string VSZFile, ref object[] ContextParams) => throw N;
      public string SatelliteDllPath(string Path, string Name) => throw N;
    }
    public partial class Props {
      public object Application => throw N;
    }
    public partial class Prop {
      public object get_IndexedValue(object Index1, object Index2, object Index3, object Index4) => throw N;
      public void set_IndexedValue(object Index1, object Index2, object Index3, object Index4, object value) => throw N;
      public short NumIndices => throw N;
      public object Application => throw N;
      public object Object { get => throw N; set => throw N; }
      public void let_Value(object lppvReturn) => throw N;
    }
    public partial class Sln {
      public Properties Properties => throw N;
      public bool IsDirty { get => throw N; set => throw N; }
      public string get_TemplatePath(string ProjectType) => throw N;
      public bool Saved { get => throw N; set => throw N; }
      public Globals Globals => throw N;
      public AddIns AddIns => throw N;
      public object get_Extender(string ExtenderName) => throw N;
      public object ExtenderNames => throw N;
      public string ExtenderCATID => throw N;
      public SolutionBuild SolutionBuild => throw N;
      public void SaveAs(string FileName) => throw N;
      public Project AddFromTemplate(string FileName, string Destination, string ProjectName, bool Exclusive) => throw N;
      public Project AddFromFile(string FileName, bool Exclusive) => throw N;
      public void Open(string FileName) => throw N;
      public void Close(bool SaveFirst) => throw N;
      public void Remove(Project proj) => throw N;
      public void Create(string Destination, string Name) => throw N;
      public string ProjectItemsTemplatePath(string ProjectKind) => throw N;
    }
    public partial class Proj {
      public bool IsDirty { get => throw N; set => throw N; }
      public Properties Properties => throw N;
      public object Object => throw N;
      public object get_Extender(string ExtenderName) => throw N;
      public object ExtenderNames => throw N;
      public string ExtenderCATID => throw N;
      public bool Saved { get => throw N; set => throw N; }
      public ConfigurationManager ConfigurationManager => throw N;
      public Globals Globals => throw N;
      public CodeModel CodeModel => throw N;
      public void SaveAs(string NewFileName) => throw N;
      public void Save(string FileName) => throw N;
      public void Delete() => throw N;
    }
    public partial class Items {
      public ProjectItem AddFromFile(string FileName) => throw N;
      public ProjectItem AddFromTemplate(string FileName, string Name) => throw N;
      public ProjectItem AddFromDirectory(string Directory) => throw N;
      public ProjectItem AddFolder(string Name, string Kind) => throw N;
      public ProjectItem AddFromFileCopy(string FilePath) => throw N;
    }
    public partial class Item {
      public bool IsDirty { get => throw N; set => throw N; }
      public Properties Properties => throw N;
      public object get_Extender(string ExtenderName) => throw N;
      public object ExtenderNames => throw N;
      public string ExtenderCATID => throw N;
      public bool Saved { get => throw N; set => throw N; }
      public ConfigurationManager ConfigurationManager => throw N;
      public bool SaveAs(string NewFileName) => throw N;
      public Window Open(string ViewKind) => throw N;
      public void Remove() => throw N;
      public void ExpandView() => throw N;
      public void Save(string FileName) => throw N;
      public void Delete() => throw N;
    }
    public partial class Doc {
      public Documents Collection => throw N;
      public Window ActiveWindow => throw N;
      public bool Saved { get => throw N; set => throw N; }
      public Windows Windows => throw N;
      public object get_Extender(string ExtenderName) => throw N;
      public object ExtenderNames => throw N;
      public string ExtenderCATID => throw N;
      public Window NewWindow() => throw N;
      public bool Redo() => throw N;
      public bool Undo() => throw N;
      public vsSaveStatus Save(string FileName) => throw N;
      public void PrintOut() => throw N;
      public void ClearBookmarks() => throw N;
      public bool MarkText(string Pattern, int Flags) => throw N;
      public bool ReplaceText(string FindText, string ReplaceText, int Flags) => throw N;
    }
    public partial class SelItems {
      public SelectionContainer SelectionContainer => throw N;
    }
    public partial class SelItem {
      public short InfoCount => throw N;
      public object get_Info(short index) => throw N;
    }
    public partial class AddInObj {
      public AddIns Collection => throw N;
      public void Remove() => throw N;
    }
    public partial class Evts {
      public CommandEvents get_CommandEvents(string Guid, int ID) => throw N;
      public SelectionEvents SelectionEvents => throw N;
      public BuildEvents BuildEvents => throw N;
      public WindowEvents get_WindowEvents(Window WindowFilter) => throw N;
      public OutputWindowEvents get_OutputWindowEvents(string Pane) => throw N;
      public FindEvents FindEvents => throw N;
      public TaskListEvents get_TaskListEvents(string Filter) => throw N;
      public DTEEvents DTEEvents => throw N;
      public DocumentEvents get_DocumentEvents(Document Document) => throw N;
      public DebuggerEvents DebuggerEvents => throw N;
      public TextEditorEvents get_TextEditorEvents(TextDocument TextDocumentFilter) => throw N;
      public object GetObject(string Name) => throw N;
    }
    public partial class Text {
      public void ClearBookmarks() => throw N;
      public bool MarkText(string Pattern, int vsFindOptionsValue) => throw N;
      public bool ReplacePattern(string Pattern, string Replace, int vsFindOptionsValue, ref TextRanges Tags) => throw N;
      public bool ReplaceText(string FindText, string ReplaceText, int vsFindOptionsValue) => throw N;
      public void PrintOut() => throw N;
    }
    public partial class Pt {
      public bool TryToShow(vsPaneShowHow How, object PointOrCount) => throw N;
      public void WordLeft(int Count) => throw N;
      public void WordRight(int Count) => throw N;
      public void SetBookmark() => throw N;
      public void ClearBookmark() => throw N;
      public bool NextBookmark() => throw N;
      public bool PreviousBookmark() => throw N;
      public void PadToColumn(int Column) => throw N;
      public void Insert(string Text) => throw N;
      public void InsertFromFile(string File) => throw N;
      public void Copy(object PointOrCount, bool Append) => throw N;
      public void Cut(object PointOrCount, bool Append) => throw N;
      public void Delete(object PointOrCount) => throw N;
      public void Paste() => throw N;
      public bool FindPattern(string Pattern, int vsFindOptionsValue, ref EditPoint EndPoint, ref TextRanges Tags) => throw N;
      public bool ReplacePattern(TextPoint Point, string Pattern, string Replace, int vsFindOptionsValue, ref TextRanges Tags) => throw N;
      public void Indent(TextPoint Point, int Count) => throw N;
      public void Unindent(TextPoint Point, int Count) => throw N;
      public void OutlineSection(object PointOrCount) => throw N;
      public void ReplaceText(object PointOrCount, string Text, int Flags) => throw N;
      public void ChangeCase(object PointOrCount, vsCaseOptions How) => throw N;
      public void DeleteWhitespace(vsWhitespaceOptions Direction) => throw N;
    }
    public partial class Sel {
      public TextPane TextPane => throw N;
      public vsSelectionMode Mode { get => throw N; set => throw N; }
      public TextRanges TextRanges => throw N;
      public void ChangeCase(vsCaseOptions How) => throw N;
      public void ClearBookmark() => throw N;
      public void OutlineSection() => throw N;
      public void Copy() => throw N;
      public void Cut() => throw N;
      public void Paste() => throw N;
      public void Delete(int Count) => throw N;
      public void DeleteLeft(int Count) => throw N;
      public void DeleteWhitespace(vsWhitespaceOptions Direction) => throw N;
      public bool FindPattern(string Pattern, int vsFindOptionsValue, ref TextRanges Tags) => throw N;
      public bool ReplacePattern(string Pattern, string Replace, int vsFindOptionsValue, ref TextRanges Tags) => throw N;
      public bool FindText(string Pattern, int vsFindOptionsValue) => throw N;
      public bool ReplaceText(string Pattern, string Replace, int vsFindOptionsValue) => throw N;
      public void Indent(int Count) => throw N;
      public void Unindent(int Count) => throw N;
      public void Insert(string Text, int vsInsertFlagsCollapseToEndValue) => throw N;
      public void InsertFromFile(string File) => throw N;
      public void NewLine(int Count) => throw N;
      public void SetBookmark() => throw N;
      public bool NextBookmark() => throw N;
      public bool PreviousBookmark() => throw N;
      public void PadToColumn(int Column) => throw N;
      public void Tabify() => throw N;
      public void Untabify() => throw N;
      public void WordLeft(bool Extend, int Count) => throw N;
      public void WordRight(bool Extend, int Count) => throw N;
      public void Backspace(int Count) => throw N;
      public void DestructiveInsert(string Text) => throw N;
      public void MoveToDisplayColumn(int Line, int Column, bool Extend) => throw N;
      public void PageUp(bool Extend, int Count) => throw N;
      public void PageDown(bool Extend, int Count) => throw N;
    }
    public partial class Model {
      public CodeElement CodeElementFromPoint(TextPoint Point, vsCMElement Scope) => throw N;
      public CodeNamespace AddNamespace(string Name, object Position) => throw N;
      public CodeClass AddClass(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeInterface AddInterface(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeFunction AddFunction(string Name, vsCMFunction Kind, object Type, object Position, vsCMAccess Access) => throw N;
      public CodeVariable AddVariable(string Name, object Type, object Position, vsCMAccess Access) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public CodeStruct AddStruct(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeEnum AddEnum(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeDelegate AddDelegate(string Name, object Type, object Position, vsCMAccess Access) => throw N;
      public void Remove(object Element) => throw N;
    }
    public partial class Elems {
      public void Reserved1(object Element) => throw N;
      public bool CreateUniqueID(string Prefix, ref string NewName) => throw N;
    }
    public partial class Elem {
      public object ExtenderNames => throw N;
      public object get_Extender(string ExtenderName) => throw N;
      public string ExtenderCATID => throw N;
    }
    public partial class TypeRef {
      public vsCMTypeRef TypeKind => throw N;
      public CodeType CodeType { get => throw N; set => throw N; }
      public CodeTypeRef ElementType { get => throw N; set => throw N; }
      public int Rank { get => throw N; set => throw N; }
      public CodeTypeRef CreateArrayType(int Rank) => throw N;
    }
    public partial class ElemNamespace {
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public CodeNamespace AddNamespace(string Name, object Position) => throw N;
      public CodeClass AddClass(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeInterface AddInterface(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeStruct AddStruct(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeEnum AddEnum(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeDelegate AddDelegate(string Name, object Type, object Position, vsCMAccess Access) => throw N;
      public void Remove(object Element) => throw N;
    }
    public partial class ElemClass {
      public CodeElements Bases => throw N;
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public bool get_IsDerivedFrom(string FullName) => throw N;
      public CodeElements DerivedTypes => throw N;
      public CodeElements ImplementedInterfaces => throw N;
      public bool IsAbstract { get => throw N; set => throw N; }
      public CodeElement AddBase(object Base, object Position) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public void RemoveBase(object Element) => throw N;
      public void RemoveMember(object Element) => throw N;
      public CodeInterface AddImplementedInterface(object Base, object Position) => throw N;
      public CodeFunction AddFunction(string Name, vsCMFunction Kind, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeVariable AddVariable(string Name, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeProperty AddProperty(string GetterName, string PutterName, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeClass AddClass(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeStruct AddStruct(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeEnum AddEnum(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeDelegate AddDelegate(string Name, object Type, object Position, vsCMAccess Access) => throw N;
      public void RemoveInterface(object Element) => throw N;
    }
    public partial class ElemStruct {
      public CodeElements Bases => throw N;
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public bool get_IsDerivedFrom(string FullName) => throw N;
      public CodeElements DerivedTypes => throw N;
      public CodeElements ImplementedInterfaces => throw N;
      public bool IsAbstract { get => throw N; set => throw N; }
      public CodeElement AddBase(object Base, object Position) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public void RemoveBase(object Element) => throw N;
      public void RemoveMember(object Element) => throw N;
      public CodeInterface AddImplementedInterface(object Base, object Position) => throw N;
      public CodeFunction AddFunction(string Name, vsCMFunction Kind, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeVariable AddVariable(string Name, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeProperty AddProperty(string GetterName, string PutterName, object Type, object Position, vsCMAccess Access, object Location) => throw N;
      public CodeClass AddClass(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeStruct AddStruct(string Name, object Position, object Bases, object ImplementedInterfaces, vsCMAccess Access) => throw N;
      public CodeEnum AddEnum(string Name, object Position, object Bases, vsCMAccess Access) => throw N;
      public CodeDelegate AddDelegate(string Name, object Type, object Position, vsCMAccess Access) => throw N;
      public void RemoveInterface(object Element) => throw N;
    }
    public partial class ElemInterface {
      public CodeElements Bases => throw N;
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public bool get_IsDerivedFrom(string FullName) => throw N;
      public CodeElements DerivedTypes => throw N;
      public CodeElement AddBase(object Base, object Position) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public void RemoveBase(object Element) => throw N;
      public void RemoveMember(object Element) => throw N;
      public CodeFunction AddFunction(string Name, vsCMFunction Kind, object Type, object Position, vsCMAccess Access) => throw N;
      public CodeProperty AddProperty(string GetterName, string PutterName, object Type, object Position, vsCMAccess Access, object Location) => throw N;
    }
    public partial class ElemEnum {
      public CodeElements Bases => throw N;
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public bool get_IsDerivedFrom(string FullName) => throw N;
      public CodeElements DerivedTypes => throw N;
      public CodeElement AddBase(object Base, object Position) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public void RemoveBase(object Element) => throw N;
      public void RemoveMember(object Element) => throw N;
      public CodeVariable AddMember(string Name, object Value, object Position) => throw N;
    }
    public partial class ElemVariable {
      public object InitExpression { get => throw N; set => throw N; }
      public string get_Prototype(int Flags) => throw N;
      public bool IsConstant { get => throw N; set => throw N; }
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
    }
    public partial class ElemProperty {
      public string get_Prototype(int Flags) => throw N;
      public CodeFunction Getter { get => throw N; set => throw N; }
      public CodeFunction Setter { get => throw N; set => throw N; }
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
    }
    public partial class ElemParameter {
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
    }
    public partial class ElemFunction {
      public string get_Prototype(int Flags) => throw N;
      public bool IsOverloaded => throw N;
      public bool MustImplement { get => throw N; set => throw N; }
      public CodeElements Overloads => throw N;
      public CodeElements Attributes => throw N;
      public string DocComment { get => throw N; set => throw N; }
      public string Comment { get => throw N; set => throw N; }
      public bool CanOverride { get => throw N; set => throw N; }
      public CodeParameter AddParameter(string Name, object Type, object Position) => throw N;
      public CodeAttribute AddAttribute(string Name, string Value, object Position) => throw N;
      public void RemoveParameter(object Element) => throw N;
    }
    public partial class Bars {
      /// <summary>
      /// Office's CommandBars raises OnUpdate when the state of its command bars changes; no code
      /// in these stubs raises it, so handlers added here never run.
      /// </summary>
      public event _CommandBarsEvents_OnUpdateEventHandler OnUpdate;
      public object Application => throw N;
      public int Creator => throw N;
      public CommandBarControl ActionControl => throw N;
      public CommandBar ActiveMenuBar => throw N;
      public bool DisplayTooltips { get => throw N; set => throw N; }
      public bool DisplayKeysInTooltips { get => throw N; set => throw N; }
      public bool LargeButtons { get => throw N; set => throw N; }
      public MsoMenuAnimation MenuAnimationStyle { get => throw N; set => throw N; }
      public object Parent => throw N;
      public bool AdaptiveMenus { get => throw N; set => throw N; }
      public bool DisplayFonts { get => throw N; set => throw N; }
      public bool DisableCustomize { get => throw N; set => throw N; }
      public bool DisableAskAQuestionDropdown { get => throw N; set => throw N; }
      public CommandBarControl FindControl(object Type, object Id, object Tag, object Visible) => throw N;
      public void ReleaseFocus() => throw N;
      public int get_IdsString(int ids, out string pbstrName) => throw N;
      public int get_TmcGetName(int tmc, out string pbstrName) => throw N;
      public CommandBarControls FindControls(object Type, object Id, object Tag, object Visible) => throw N;
      public CommandBar AddEx(object TbidOrName, object Position, object MenuBar, object Temporary, object TbtrProtection) => throw N;
    }
    public partial class Bar {
      public object accParent => throw N;
      public int accChildCount => throw N;
      public object get_accChild(object varChild) => throw N;
      public string get_accName(object varChild) => throw N;
      public void set_accName(object varChild, string value) => throw N;
      public string get_accValue(object varChild) => throw N;
      public void set_accValue(object varChild, string value) => throw N;
      public string get_accDescription(object varChild) => throw N;
      public object get_accRole(object varChild) => throw N;
      public object get_accState(object varChild) => throw N;
      public string get_accHelp(object varChild) => throw N;
      public int get_accHelpTopic(out string pszHelpFile, object varChild) => throw N;
      public string get_accKeyboardShortcut(object varChild) => throw N;
      public object accFocus => throw N;
      public object accSelection => throw N;
      public string get_accDefaultAction(object varChild) => throw N;
      public object Application => throw N;
      public int Creator => throw N;
      public bool BuiltIn => throw N;
      public string Context { get => throw N; set => throw N; }
      public int InstanceId => throw N;
      public MsoBarProtection Protection { get => throw N; set => throw N; }
      public bool AdaptiveMenu { get => throw N; set => throw N; }
      public int Id => throw N;
      public void accSelect(int flagsSelect, object varChild) => throw N;
      public void accLocation(out int pxLeft, out int pyTop, out int pcxWidth, out int pcyHeight, object varChild) => throw N;
      public object accNavigate(int navDir, object varStart) => throw N;
      public object accHitTest(int xLeft, int yTop) => throw N;
      public void accDoDefaultAction(object varChild) => throw N;
      public CommandBarControl FindControl(object Type, object Id, object Tag, object Visible, object Recursive) => throw N;
      public void Reset() => throw N;
      public void ShowPopup(object x, object y) => throw N;
    }
    public partial class Ctls {
      public object Application => throw N;
      public int Creator => throw N;
    }
    public partial class Ctl {
      public object accParent => throw N;
      public int accChildCount => throw N;
      public object get_accChild(object varChild) => throw N;
      public string get_accName(object varChild) => throw N;
      public void set_accName(object varChild, string value) => throw N;
      public string get_accValue(object varChild) => throw N;
      public void set_accValue(object varChild, string value) => throw N;
      public string get_accDescription(object varChild) => throw N;
      public object get_accRole(object varChild) => throw N;
      public object get_accState(object varChild) => throw N;
      public string get_accHelp(object varChild) => throw N;
      public int get_accHelpTopic(out string pszHelpFile, object varChild) => throw N;
      public string get_accKeyboardShortcut(object varChild) => throw N;
      public object accFocus => throw N;
      public object accSelection => throw N;
      public string get_accDefaultAction(object varChild) => throw N;
      public object Application => throw N;
      public int Creator => throw N;
      public bool BuiltIn => throw N;
      public object Control => throw N;
      public int HelpContextId { get => throw N; set => throw N; }
      public string HelpFile { get => throw N; set => throw N; }
      public int InstanceId => throw N;
      public int Left => throw N;
      public MsoControlOLEUsage OLEUsage { get => throw N; set => throw N; }
      public int Priority { get => throw N; set => throw N; }
      public int Top => throw N;
      public bool IsPriorityDropped => throw N;
      public void accSelect(int flagsSelect, object varChild) => throw N;
      public void accLocation(out int pxLeft, out int pyTop, out int pcxWidth, out int pcyHeight, object varChild) => throw N;
      public object accNavigate(int navDir, object varStart) => throw N;
      public object accHitTest(int xLeft, int yTop) => throw N;
      public void accDoDefaultAction(object varChild) => throw N;
      public CommandBarControl Copy(object Bar, object Before) => throw N;
      public CommandBarControl Move(object Bar, object Before) => throw N;
      public void Reset() => throw N;
      public void SetFocus() => throw N;
      public void Reserved1() => throw N;
      public void Reserved2() => throw N;
      public void Reserved3() => throw N;
      public void Reserved4() => throw N;
      public void Reserved5() => throw N;
      public void Reserved6() => throw N;
      public void Reserved7() => throw N;
    }
    public partial class Btn {
      public bool BuiltInFace { get => throw N; set => throw N; }
      public string ShortcutText { get => throw N; set => throw N; }
      public MsoCommandBarButtonHyperlinkType HyperlinkType { get => throw N; set => throw N; }
      public stdole.StdPicture Picture { get => throw N; set => throw N; }
      public stdole.StdPicture Mask { get => throw N; set => throw N; }
      public void CopyFace() => throw N;
      public void PasteFace() => throw N;
    }
    public partial class Combo {
      public void set_List(int Index, string value) => throw N;
      public int ListHeaderCount { get => throw N; set => throw N; }
    }
    public partial class Popup {
      public MsoOLEMenuGroup OLEMenuGroup { get => throw N; set => throw N; }
    }
    public partial class Wins {
      public Window CreateLinkedWindowFrame(Window Window1, Window Window2, vsLinkedWindowType Link) => throw N;
    }
    public partial class Win {
      public vsWindowState WindowState { get => throw N; set => throw N; }
      public LinkedWindows LinkedWindows => throw N;
      public Window LinkedWindowFrame => throw N;
      public IntPtr HWnd => throw N;
      public string Kind => throw N;
      public string ObjectKind => throw N;
      public object get_DocumentData(string bstrWhichData) => throw N;
      public ProjectItem ProjectItem => throw N;
      public Project Project => throw N;
      public Document Document => throw N;
      public object Selection => throw N;
      public bool AutoHides { get => throw N; set => throw N; }
      public ContextAttributes ContextAttributes => throw N;
      public void SetKind(vsWindowType eKind) => throw N;
      public void Detach() => throw N;
      public void Attach(IntPtr lWindowHandle) => throw N;
      public void SetSelectionContainer(ref object[] Objects) => throw N;
    }
}
