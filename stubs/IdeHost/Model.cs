// Stand-in for the IDE's code model (EnvDTE FileCodeModel, CodeElements and the Code* elements): the
// declarations of a .vb, .cs or .jsl file, read from Roslyn's syntax tree of the file's text (J# by the C#
// parser: its class and method declarations read as C#'s; what it cannot read is no element).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using EnvDTE;
using Microsoft.CodeAnalysis;
using VB = Microsoft.CodeAnalysis.VisualBasic;
using VBS = Microsoft.CodeAnalysis.VisualBasic.Syntax;
using CS = Microsoft.CodeAnalysis.CSharp;
using CSS = Microsoft.CodeAnalysis.CSharp.Syntax;

namespace IdeHost
{
    public partial class Model : FileCodeModel
    {
        internal readonly Item Item;
        internal readonly Text Text;
        internal readonly bool Vb;
        readonly Elems top;
        internal static Model For(Item item)
        {
            var ext = System.IO.Path.GetExtension(item.Path).ToLowerInvariant();
            return ext == ".vb" || ext == ".cs" || ext == ".jsl" ? new Model(item, ext == ".vb") : null;
        }
        Model(Item item, bool vb)
        {
            Item = item; Vb = vb; Text = ((Doc)item.Document).Text;
            top = new Elems(this);
            // The text is parsed once, when the model is made, so this model's elements do not
            // change when the document is edited later, whereas the IDE's file code model follows
            // the document.
            var root = vb ? VB.VisualBasicSyntaxTree.ParseText(Text.S).GetRoot() : CS.CSharpSyntaxTree.ParseText(Text.S).GetRoot();
            Add(root.ChildNodes(), null, top);
        }
        public DTE DTE => Item.DTE;
        public ProjectItem Parent => Item;
        public string Language => Vb ? CodeModelLanguageConstants.vsCMLanguageVB : Item.Path.EndsWith(".jsl") ? "{E6FDF8BF-F3D1-11D4-8576-0002A516ECE8}" : CodeModelLanguageConstants.vsCMLanguageCSharp;
        public CodeElements CodeElements => top;

        void Add(IEnumerable<SyntaxNode> nodes, Elem parent, Elems into)
        {
            foreach (var n in nodes)
            {
                IEnumerable<SyntaxNode> members = null;
                var made = new List<Elem>();
                // Only the node kinds listed below make elements; delegates, events and any other
                // declaration are skipped with their contents, unlike the IDE's code model, which
                // has delegate and event elements.
                switch (n)
                {
                    case VBS.NamespaceBlockSyntax x: made.Add(new ElemNamespace(x.NamespaceStatement.Name.ToString())); members = x.Members; break;
                    case VBS.ModuleBlockSyntax x: made.Add(new ElemClass(vsCMElement.vsCMElementModule, x.BlockStatement.Identifier.Text)); members = x.Members; break;
                    case VBS.ClassBlockSyntax x: made.Add(new ElemClass(vsCMElement.vsCMElementClass, x.BlockStatement.Identifier.Text)); members = x.Members; break;
                    case VBS.StructureBlockSyntax x: made.Add(new ElemStruct(x.BlockStatement.Identifier.Text)); members = x.Members; break;
                    case VBS.InterfaceBlockSyntax x: made.Add(new ElemInterface(x.BlockStatement.Identifier.Text)); members = x.Members; break;
                    case VBS.EnumBlockSyntax x: made.Add(new ElemEnum(x.EnumStatement.Identifier.Text)); members = x.Members; break;
                    case VBS.EnumMemberDeclarationSyntax x: made.Add(new ElemVariable(x.Identifier.Text, "")); break;
                    case VBS.PropertyBlockSyntax x: made.Add(VbProperty(x.PropertyStatement)); break;
                    case VBS.PropertyStatementSyntax x: made.Add(VbProperty(x)); break;
                    case VBS.MethodBlockBaseSyntax x when !(x is VBS.AccessorBlockSyntax): made.Add(VbFunction(x.BlockStatement)); break;
                    case VBS.MethodStatementSyntax x: made.Add(VbFunction(x)); break;
                    case VBS.DeclareStatementSyntax x: made.Add(VbFunction(x)); break;
                    case VBS.FieldDeclarationSyntax x:
                        foreach (var d in x.Declarators) foreach (var name in d.Names) made.Add(new ElemVariable(name.Identifier.Text, VbType(d.AsClause)));
                        break;
                    case CSS.BaseNamespaceDeclarationSyntax x: made.Add(new ElemNamespace(x.Name.ToString())); members = x.Members; break;
                    case CSS.ClassDeclarationSyntax x: made.Add(new ElemClass(vsCMElement.vsCMElementClass, x.Identifier.Text)); members = x.Members; break;
                    case CSS.StructDeclarationSyntax x: made.Add(new ElemStruct(x.Identifier.Text)); members = x.Members; break;
                    case CSS.InterfaceDeclarationSyntax x: made.Add(new ElemInterface(x.Identifier.Text)); members = x.Members; break;
                    case CSS.EnumDeclarationSyntax x: made.Add(new ElemEnum(x.Identifier.Text)); members = x.Members; break;
                    case CSS.EnumMemberDeclarationSyntax x: made.Add(new ElemVariable(x.Identifier.Text, "")); break;
                    case CSS.MethodDeclarationSyntax x: made.Add(CsFunction(x, x.Identifier.Text, vsCMFunction.vsCMFunctionFunction, x.ReturnType)); break;
                    case CSS.ConstructorDeclarationSyntax x: made.Add(CsFunction(x, x.Identifier.Text, vsCMFunction.vsCMFunctionConstructor, null)); break;
                    case CSS.DestructorDeclarationSyntax x: made.Add(CsFunction(x, "~" + x.Identifier.Text, vsCMFunction.vsCMFunctionDestructor, null)); break;
                    case CSS.OperatorDeclarationSyntax x: made.Add(CsFunction(x, "operator " + x.OperatorToken.Text, vsCMFunction.vsCMFunctionOperator, x.ReturnType)); break;
                    case CSS.PropertyDeclarationSyntax x: made.Add(new ElemProperty(x.Identifier.Text, x.Type.ToString())); break;
                    case CSS.IndexerDeclarationSyntax x: made.Add(new ElemProperty("this", x.Type.ToString())); break;
                    case CSS.FieldDeclarationSyntax x: foreach (var v in x.Declaration.Variables) made.Add(new ElemVariable(v.Identifier.Text, x.Declaration.Type.ToString())); break;
                }
                foreach (var e in made)
                {
                    e.Init(this, parent, into, n.Span);
                    into.Add(e);
                    if (e is ElemFunction f) foreach (var (p, span) in f.Spans) { p.Init(this, f, f.Params, span); f.Params.Add(p); }
                    if (members != null) Add(members, e, e.Kids);
                }
            }
        }
        static string VbType(VBS.AsClauseSyntax a) => a is VBS.SimpleAsClauseSyntax s ? s.Type.ToString()
            : a is VBS.AsNewClauseSyntax n && n.NewExpression is VBS.ObjectCreationExpressionSyntax o ? o.Type.ToString() : "Object";
        ElemProperty VbProperty(VBS.PropertyStatementSyntax x) => new ElemProperty(x.Identifier.Text, VbType(x.AsClause));
        ElemFunction VbFunction(VBS.MethodBaseSyntax x)
        {
            ElemFunction f;
            switch (x)
            {
                case VBS.MethodStatementSyntax m:
                    f = new ElemFunction(m.Identifier.Text, m.SubOrFunctionKeyword.Text == "Sub" ? vsCMFunction.vsCMFunctionSub : vsCMFunction.vsCMFunctionFunction, m.AsClause == null ? "" : VbType(m.AsClause)); break;
                case VBS.DeclareStatementSyntax d: f = new ElemFunction(d.Identifier.Text, vsCMFunction.vsCMFunctionFunction, d.AsClause == null ? "" : VbType(d.AsClause)); break;
                case VBS.SubNewStatementSyntax _: f = new ElemFunction("New", vsCMFunction.vsCMFunctionConstructor, ""); break;
                case VBS.OperatorStatementSyntax o: f = new ElemFunction(o.OperatorToken.Text, vsCMFunction.vsCMFunctionOperator, VbType(o.AsClause)); break;
                default: f = new ElemFunction(x.ToString(), vsCMFunction.vsCMFunctionOther, ""); break;
            }
            if (x.ParameterList != null)
                foreach (var p in x.ParameterList.Parameters) f.Param(new ElemParameter(p.Identifier.Identifier.Text, VbType(p.AsClause)), p.Span);
            return f;
        }
        ElemFunction CsFunction(CSS.BaseMethodDeclarationSyntax x, string name, vsCMFunction kind, CSS.TypeSyntax type)
        {
            var f = new ElemFunction(name, kind, type?.ToString() ?? "");
            foreach (var p in x.ParameterList.Parameters) f.Param(new ElemParameter(p.Identifier.Text, p.Type?.ToString() ?? ""), p.Span);
            return f;
        }
    }

    [DefaultMember("Item")]
    public partial class Elems : CodeElements
    {
        readonly List<Elem> list = new List<Elem>();
        public Elems(object parent) { Parent = parent; }
        internal void Add(Elem e) => list.Add(e);
        public object Parent { get; }
        public DTE DTE => Parent is Model m ? m.DTE : ((Elem)Parent).DTE;
        public int Count => list.Count;
        public CodeElement Item(object index) => index is string s
            ? list.FirstOrDefault(e => e.Name == s) ?? throw new ArgumentException("No element " + s)
            : list[Convert.ToInt32(index) - 1];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
    }

    // What every kind of element shares; the subclasses add the interface of their kind.
    public partial class Elem : CodeElement
    {
        internal Model M;
        internal object ParentObj;
        internal Elems Coll;
        internal readonly Elems Kids;
        internal int Start, End;
        readonly string name;
        public Elem(vsCMElement kind, string name) { Kind = kind; this.name = name; Kids = new Elems(this); }
        internal void Init(Model m, object parent, Elems coll, Microsoft.CodeAnalysis.Text.TextSpan span)
        {
            M = m; ParentObj = parent ?? m; Coll = coll; Start = span.Start; End = span.End;
        }
        public vsCMElement Kind { get; }
        /// <summary>
        /// Setting Name throws here; in the IDE's code model, setting it renames the declaration in
        /// the source.
        /// </summary>
        public string Name { get => name; set => throw new NotSupportedException("The stand-in does not edit code"); }
        public string FullName => ParentObj is Elem p ? p.FullName + "." + Name : Name;
        public DTE DTE => M.DTE;
        public ProjectItem ProjectItem => M.Item;
        public CodeElements Collection => Coll;
        public object Parent => ParentObj;
        public bool IsCodeType => this is CodeType;
        public vsCMInfoLocation InfoLocation => throw new NotImplementedException();
        public CodeElements Children => throw new NotImplementedException();
        public CodeElements Members => Kids;
        public string Language => M.Language;
        public TextPoint StartPoint => new Pt(M.Text, Start);
        public TextPoint EndPoint => new Pt(M.Text, End);
        /// <summary>
        /// GetStartPoint throws and GetEndPoint ignores Part and gives the end of the whole node
        /// span; in the IDE both return the point of the part that is asked for.
        /// </summary>
        public TextPoint GetStartPoint(vsCMPart Part = vsCMPart.vsCMPartWholeWithAttributes) => throw new NotImplementedException();
        public TextPoint GetEndPoint(vsCMPart Part = vsCMPart.vsCMPartWholeWithAttributes) => EndPoint;
        public CodeNamespace Namespace => throw new NotImplementedException();
        public bool IsShared { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
        public vsCMAccess Access { get => throw new NotImplementedException(); set => throw new NotImplementedException(); }
    }

    public partial class Typed : Elem
    {
        readonly CodeTypeRef type;
        public Typed(vsCMElement kind, string name, string type) : base(kind, name) { this.type = new TypeRef(this, type); }
        public CodeTypeRef Type { get => type; set => throw new NotSupportedException("The stand-in does not edit code"); }
    }

    public partial class TypeRef : CodeTypeRef
    {
        public TypeRef(object parent, string text) { Parent = parent; AsString = text; }
        public object Parent { get; }
        public DTE DTE => ((Elem)Parent).DTE;
        public string AsString { get; }
        public string AsFullName => throw new NotImplementedException();
    }

    public partial class ElemNamespace : Elem, CodeNamespace { public ElemNamespace(string name) : base(vsCMElement.vsCMElementNamespace, name) { } }
    public partial class ElemClass : Elem, CodeClass, CodeType { public ElemClass(vsCMElement kind, string name) : base(kind, name) { } }
    public partial class ElemStruct : Elem, CodeStruct, CodeType { public ElemStruct(string name) : base(vsCMElement.vsCMElementStruct, name) { } }
    public partial class ElemInterface : Elem, CodeInterface, CodeType { public ElemInterface(string name) : base(vsCMElement.vsCMElementInterface, name) { } }
    public partial class ElemEnum : Elem, CodeEnum, CodeType { public ElemEnum(string name) : base(vsCMElement.vsCMElementEnum, name) { } }
    public partial class ElemVariable : Typed, CodeVariable { public ElemVariable(string name, string type) : base(vsCMElement.vsCMElementVariable, name, type) { } }
    public partial class ElemProperty : Typed, CodeProperty
    {
        public ElemProperty(string name, string type) : base(vsCMElement.vsCMElementProperty, name, type) { }
        CodeClass CodeProperty.Parent => ParentObj as CodeClass;
    }
    public partial class ElemParameter : Typed, CodeParameter
    {
        public ElemParameter(string name, string type) : base(vsCMElement.vsCMElementParameter, name, type) { }
        CodeElement CodeParameter.Parent => (CodeElement)ParentObj;
    }
    public partial class ElemFunction : Typed, CodeFunction
    {
        internal readonly Elems Params;
        internal readonly List<(ElemParameter, Microsoft.CodeAnalysis.Text.TextSpan)> Spans = new List<(ElemParameter, Microsoft.CodeAnalysis.Text.TextSpan)>();
        public ElemFunction(string name, vsCMFunction kind, string type) : base(vsCMElement.vsCMElementFunction, name, type) { FunctionKind = kind; Params = new Elems(this); }
        internal void Param(ElemParameter p, Microsoft.CodeAnalysis.Text.TextSpan span) => Spans.Add((p, span));
        public vsCMFunction FunctionKind { get; }
        public CodeElements Parameters => Params;
    }
}
