// Stand-in for a browser engine's DOM (see WebBrowser.cs): Mono's HtmlDocument and HtmlElement
// wrap these, and they hand on to AngleSharp's nodes. Members the forms do not reach throw.
using System;
using System.Collections;
using System.IO;
using System.Linq;
using AngleSharp.Html.Dom;
using AngleSharp.Js;
using Mono.WebBrowser.DOM;
using Dom = AngleSharp.Dom;

namespace Mono.WebKit
{
	internal abstract class Node : INode
	{
		protected readonly Dom.INode node;
		protected readonly Document owner;

		protected Node(Dom.INode node, Document owner) { this.node = node; this.owner = owner; }

		internal static NotSupportedException Unsupported() => new NotSupportedException();

		public IDocument Owner => owner;
		// Mono wraps each call's result anew, so two wrappers of one node are equal.
		public override bool Equals(object obj) => obj is Node other && other.node == node;
		public override int GetHashCode() => node.GetHashCode();

		/// <summary>
		/// Subscribing to any of these events on an element throws here, whereas a real engine
		/// attaches the handler to the DOM node. Only Document overrides Click and MouseMove, and
		/// it raises them itself.
		/// </summary>
		public virtual event NodeEventHandler Click { add => throw Unsupported(); remove => throw Unsupported(); }
		public virtual event NodeEventHandler MouseMove { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler DoubleClick { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler KeyDown { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler KeyPress { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler KeyUp { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseDown { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseEnter { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseLeave { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseOver { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseUp { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler OnFocus { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler OnBlur { add => throw Unsupported(); remove => throw Unsupported(); }
		public IAttributeCollection Attributes => throw Unsupported();
		public INodeList ChildNodes => throw Unsupported();
		public INode FirstChild => throw Unsupported();
		public INode LastChild => throw Unsupported();
		public INode Next => throw Unsupported();
		public INode Parent => throw Unsupported();
		public INode Previous => throw Unsupported();
		public string LocalName => throw Unsupported();
		public NodeType Type => throw Unsupported();
		public string Value { get => throw Unsupported(); set => throw Unsupported(); }
		public IntPtr AccessibleObject => throw Unsupported();
		public INode InsertBefore(INode child, INode refChild) => throw Unsupported();
		public INode ReplaceChild(INode child, INode oldChild) => throw Unsupported();
		public INode RemoveChild(INode child) => throw Unsupported();
		public INode AppendChild(INode child) => throw Unsupported();
		public void FireEvent(string name) => throw Unsupported();
		public void AttachEventHandler(string name, EventHandler handler) => throw Unsupported();
		public void DetachEventHandler(string name, EventHandler handler) => throw Unsupported();
		public void AttachEventHandler(string name, Delegate handler) => throw Unsupported();
		public void DetachEventHandler(string name, Delegate handler) => throw Unsupported();
	}

	internal class Document : Node, IDocument
	{
		public Document(Dom.IDocument page) : base(page, null) { }

		public Dom.IDocument Page => (Dom.IDocument)node;
		public IElement DocumentElement => new Element(Page.DocumentElement, this);
		public IElement GetElementById(string id) => Page.GetElementById(id) is Dom.IElement e ? new Element(e, this) : null;
		public string Url => Page.Url;

		// Evaluated in the page; a script error is swallowed, as a browser does.
		public string InvokeScript(string script)
		{
			try { return Page.ExecuteScript(script)?.ToString(); }
			catch (Exception) { return null; }
		}

		public override event NodeEventHandler Click;
		public override event NodeEventHandler MouseMove;
		internal void RaiseClick() => Click?.Invoke(this, new NodeEventArgs(this));
		internal void RaiseMouseMove() => MouseMove?.Invoke(this, new NodeEventArgs(this));

		public event EventHandler LoadStopped { add => throw Unsupported(); remove => throw Unsupported(); }
		public IElement Active => throw Unsupported();
		public string ActiveLinkColor { get => throw Unsupported(); set => throw Unsupported(); }
		public IElementCollection Anchors => throw Unsupported();
		public IElementCollection Applets => throw Unsupported();
		public string Background { get => throw Unsupported(); set => throw Unsupported(); }
		public string BackColor { get => throw Unsupported(); set => throw Unsupported(); }
		/// <summary>
		/// In a real engine's document, Body and the other members from here on return or set the
		/// page's data. In this stub they all throw, and of Document's own members only
		/// DocumentElement, GetElementById, Url and InvokeScript work.
		/// </summary>
		public IElement Body => throw Unsupported();
		public string Charset { get => throw Unsupported(); set => throw Unsupported(); }
		public string Cookie { get => throw Unsupported(); set => throw Unsupported(); }
		public IDocumentType DocType => throw Unsupported();
		public string Domain => throw Unsupported();
		public string ForeColor { get => throw Unsupported(); set => throw Unsupported(); }
		public IElementCollection Forms => throw Unsupported();
		public IElementCollection Images => throw Unsupported();
		public IDOMImplementation Implementation => throw Unsupported();
		public string LinkColor { get => throw Unsupported(); set => throw Unsupported(); }
		public IElementCollection Links => throw Unsupported();
		public IStylesheetList Stylesheets => throw Unsupported();
		public string Title { get => throw Unsupported(); set => throw Unsupported(); }
		public string VisitedLinkColor { get => throw Unsupported(); set => throw Unsupported(); }
		public IWindow Window => throw Unsupported();
		public IAttribute CreateAttribute(string name) => throw Unsupported();
		public IElement CreateElement(string tagName) => throw Unsupported();
		public IElement GetElement(int x, int y) => throw Unsupported();
		public IElementCollection GetElementsByTagName(string name) => throw Unsupported();
		public void Write(string text) => throw Unsupported();
	}

	internal class Element : Node, IElement
	{
		public Element(Dom.IElement element, Document owner) : base(element, owner) { }

		private Dom.IElement element => (Dom.IElement)node;

		public IElementCollection All => new ElementCollection(element.QuerySelectorAll("*").Select(e => new Element(e, owner)));
		public string TagName => element.TagName;
		public string GetAttribute(string name) => element.GetAttribute(name);
		public bool HasAttribute(string name) => element.HasAttribute(name);

		// As Internet Explorer does, an input's text is its value.
		public string InnerText
		{
			get => element is IHtmlInputElement input ? input.Value : element.TextContent;
			set { if (element is IHtmlInputElement input) input.Value = value; else element.TextContent = value; }
		}

		// As Internet Explorer writes it: an input's current value unquoted, before the other attributes.
		public string OuterHTML
		{
			get => element is IHtmlInputElement input
				? "<" + input.TagName + " value=" + input.Value + string.Concat(input.Attributes.Where(a => a.Name != "value").Select(a => " " + a.Name + "=\"" + a.Value + "\"")) + ">"
				: element.OuterHtml;
			set => throw Unsupported();
		}

		public IElementCollection Children => throw Unsupported();
		public int ClientWidth => throw Unsupported();
		public int ClientHeight => throw Unsupported();
		public int ScrollHeight => throw Unsupported();
		public int ScrollWidth => throw Unsupported();
		public int ScrollLeft { get => throw Unsupported(); set => throw Unsupported(); }
		public int ScrollTop { get => throw Unsupported(); set => throw Unsupported(); }
		public int OffsetHeight => throw Unsupported();
		public int OffsetWidth => throw Unsupported();
		public int OffsetLeft => throw Unsupported();
		public int OffsetTop => throw Unsupported();
		public IElement OffsetParent => throw Unsupported();
		public string InnerHTML { get => throw Unsupported(); set => throw Unsupported(); }
		public string OuterText { get => throw Unsupported(); set => throw Unsupported(); }
		public string Style { get => throw Unsupported(); set => throw Unsupported(); }
		public int TabIndex { get => throw Unsupported(); set => throw Unsupported(); }
		public bool Disabled { get => throw Unsupported(); set => throw Unsupported(); }
		public Stream ContentStream => throw Unsupported();
		public IElement AppendChild(IElement child) => throw Unsupported();
		public void Blur() => throw Unsupported();
		public void Focus() => throw Unsupported();
		public IElementCollection GetElementsByTagName(string name) => throw Unsupported();
		public void ScrollIntoView(bool alignWithTop) => throw Unsupported();
		public void SetAttribute(string name, string value) => throw Unsupported();
	}

	internal class ElementCollection : ArrayList, IElementCollection
	{
		public ElementCollection(IEnumerable elements) : base(elements.Cast<Element>().ToList()) { }

		IElement IElementCollection.this[int index] { get => (IElement)this[index]; set => throw Node.Unsupported(); }
		INode INodeList.this[int index] { get => (INode)this[index]; set => throw Node.Unsupported(); }
	}
}
