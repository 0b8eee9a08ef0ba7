/*
 * Hosts an ActiveX control, identified by its class id, in a Windows Forms AxHost so .NET code can
 * set its properties and call its conversion methods. AxHost calls AttachInterfaces after it
 * creates the COM object, and that call stores the control's interface in ocx. Every property
 * accessor and method first checks ocx. If ocx is null, it throws InvalidActiveXStateException
 * naming the member and the kind of access; otherwise it forwards the call unchanged. So members
 * work only once the control has been created and attached.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.ComponentModel;
namespace AxVSPDFLib
{
	/// <summary>
	/// This class id must match the string passed to the base constructor; both identify the same
	/// COM class.
	/// </summary>
	[System.Windows.Forms.AxHost.ClsidAttribute("{6c8e9e45-538c-473a-b83b-da9ae1ed7604}")]
	[System.ComponentModel.DesignTimeVisibleAttribute(true)]
	public class AxVSPDF : AxHost
	{
		/// <summary>
		/// Assigned only in AttachInterfaces, and null until then or if the cast there fails.
		/// </summary>
		private VSPDFLib.IVSPDF ocx;
		public AxVSPDF() : base("6c8e9e45-538c-473a-b83b-da9ae1ed7604") 
		{
			// Routes the designer's About command to About(), which throws if the control is not
			// yet attached.
			base.SetAboutBoxDelegate(new AxHost.AboutBoxDelegate(About));
		}
		/// <summary>
		/// Hidden from the property grid and from designer serialization, so no value is written
		/// into form code.
		/// </summary>
		[System.Runtime.InteropServices.DispIdAttribute(666)]
		[System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		[System.ComponentModel.BrowsableAttribute(false)]
		public virtual int _ConvInfo
		{
			get
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("_ConvInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx._ConvInfo;
			}
			set
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("_ConvInfo", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx._ConvInfo = value;
			}
		}

		/// <summary>
		/// Because serialization is hidden, a value set in the designer is not persisted and must
		/// be assigned in code after the control is attached.
		/// </summary>
		[System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		[System.Runtime.InteropServices.DispIdAttribute(1)]
		public virtual VSPDFLib.CompressSettings Compress
		{
			get
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Compress", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.Compress;
			}
			set
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("Compress", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.Compress = value;
			}
		}

		[System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)]
		[System.Runtime.InteropServices.DispIdAttribute(2)]
		public virtual string OutlineTag
		{
			get
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OutlineTag", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return this.ocx.OutlineTag;
			}
			set
			{
				if ((this.ocx == null))
				{
					throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("OutlineTag", System.Windows.Forms.AxHost.ActiveXInvokeKind.PropertySet);
				}
				this.ocx.OutlineTag = value;
			}
		}
		/// <summary>
		/// firstPage and lastPage are passed through unchecked, so range validation is left to the
		/// control.
		/// </summary>
		public virtual void ConvertDocumentRange(object vSPrinterControl, string pDFFile, short firstPage, short lastPage)
		{
			if ((this.ocx == null))
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertDocumentRange", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.ConvertDocumentRange(vSPrinterControl, pDFFile, firstPage, lastPage);
		}
		
		public virtual void ConvertFileRange(string vSPrinterFile, string pDFFile, short firstPage, short lastPage)
		{
			if ((this.ocx == null))
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertFileRange", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.ConvertFileRange(vSPrinterFile, pDFFile, firstPage, lastPage);
		}
		
		/// <summary>
		/// vSPrinterControl is typed as object and handed to COM as-is.
		/// </summary>
		public virtual void ConvertDocument(object vSPrinterControl, string pDFFile)
		{
			if ((this.ocx == null))
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertDocument", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.ConvertDocument(vSPrinterControl, pDFFile);
		}
		
		public virtual void ConvertFile(string vSPrinterFile, string pDFFile)
		{
			if ((this.ocx == null))
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("ConvertFile", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.ConvertFile(vSPrinterFile, pDFFile);
		}
		
		public virtual void About()
		{
			if ((this.ocx == null))
			{
				throw new System.Windows.Forms.AxHost.InvalidActiveXStateException("About", System.Windows.Forms.AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			this.ocx.About();
		}
		
		/// <summary>
		/// The empty catch swallows any failure from GetOcx or the cast, leaving ocx null. The
		/// error then surfaces as InvalidActiveXStateException on the first member call.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				this.ocx = ((VSPDFLib.IVSPDF) (this.GetOcx()));
			}
			catch (System.Exception ) 
			{
			}
		}
	}
}
