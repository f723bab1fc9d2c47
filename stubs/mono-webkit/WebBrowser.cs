// Stand-in for a browser engine, which this machine lacks (Mono's WebBrowser finds no Gecko).
// Mono's WebBrowser loads it as the assembly "mono-webkit" when MONO_BROWSER_ENGINE=webkit.
// Pages are parsed and their scripts run by AngleSharp and AngleSharp.Js; nothing is painted.
// The control's mouse clicks and moves reach the page as DOM events on its body, then the
// document's Click and MouseMove events. Members that the project's forms do not reach throw.
using System;
using System.IO;
using System.Threading.Tasks;
using System.Windows.Forms;
using AngleSharp;
using AngleSharp.Html.Dom.Events;
using Mono.WebBrowser;
using Mono.WebBrowser.DOM;
using static Mono.WebKit.Node;

namespace Mono.WebKit
{
	public class WebBrowser : IWebBrowser
	{
		private Document document;
		private Navigation navigation;
		private Control control;

		public bool Load(IntPtr handle, int width, int height)
		{
			control = Control.FromHandle(handle);
			control.MouseUp += (sender, e) => Mouse("click", e, d => d.RaiseClick());
			control.MouseMove += (sender, e) => Mouse("mousemove", e, d => d.RaiseMouseMove());
			navigation = new Navigation(this);
			return true;
		}

		private void Mouse(string type, MouseEventArgs e, Action<Document> raise)
		{
			if (document == null)
				return;
			var body = document.Page.Body;
			body?.Dispatch(new MouseEvent(type, bubbles: true, cancelable: true, screenX: e.X, screenY: e.Y, clientX: e.X, clientY: e.Y));
			raise(document);
		}

		// As an engine does, the page loads after Navigate has returned, from the form's loop.
		internal void Open(string address)
		{
			var path = Path.GetFullPath(address.Replace('\\', '/'));
			var uri = new Uri(path).AbsoluteUri;
			LoadStarted?.Invoke(this, new LoadStartedEventArgs(uri, ""));
			control.BeginInvoke(new Action(() =>
			{
				var html = File.ReadAllText(path);
				var context = BrowsingContext.New(Configuration.Default.WithJs());
				// Off the UI thread, so that AngleSharp's awaits do not wait for the form's loop.
				var page = Task.Run(() => context.OpenAsync(request => request.Content(html).Address(uri))).Result;
				document = new Document(page);
				LoadCommited?.Invoke(this, new LoadCommitedEventArgs(uri));
				Finish();
			}));
		}

		// Mono's WebBrowser reloads whenever its form is disabled or enabled again, as a message
		// box does. A reload keeps the page as it is, but, as an engine's reload, leaves the form's
		// handlers behind on the old document. Before the page has loaded there is nothing to reload.
		internal void Reload()
		{
			if (document == null)
				return;
			document = new Document(document.Page);
			Finish();
		}

		private void Finish() => LoadFinished?.Invoke(this, new LoadFinishedEventArgs(document.Page.Url));

		public IDocument Document => document;
		public INavigation Navigation => navigation;
		public bool Initialized => navigation != null;

		// The engine draws nothing, so there is nothing to size, show or focus.
		public void Shutdown() { }
		public void FocusIn(FocusOption focus) { }
		public void FocusOut() { }
		public void Activate() { }
		public void Deactivate() { }
		public void Resize(int width, int height) { }

		public event LoadStartedEventHandler LoadStarted;
		public event LoadCommitedEventHandler LoadCommited;
		public event LoadFinishedEventHandler LoadFinished;

		// Mono's WebBrowser listens to these too; a page that is only parsed and run never raises them.
#pragma warning disable CS0067
		public event EventHandler Focus;
		public event NodeEventHandler MouseClick;
		public event CreateNewWindowEventHandler CreateNewWindow;
		public event AlertEventHandler Alert;
		public event ProgressChangedEventHandler ProgressChanged;
		public event StatusChangedEventHandler StatusChanged;
		public event SecurityChangedEventHandler SecurityChanged;
		public event ContextMenuEventHandler ContextMenuShown;
#pragma warning restore CS0067

		public void Render(byte[] data) => throw Unsupported();
		public void Render(string html) => throw Unsupported();
		public void Render(string html, string uri, string contentType) => throw Unsupported();
		public void ExecuteScript(string script) => throw Unsupported();
		public IWindow Window => throw Unsupported();
		public bool Offline { get => throw Unsupported(); set => throw Unsupported(); }
		public event NodeEventHandler KeyDown { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler KeyPress { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler KeyUp { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseDoubleClick { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseDown { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseEnter { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseLeave { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseMove { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NodeEventHandler MouseUp { add => throw Unsupported(); remove => throw Unsupported(); }
		public event NavigationRequestedEventHandler NavigationRequested { add => throw Unsupported(); remove => throw Unsupported(); }
	}

	internal class Navigation : INavigation
	{
		private readonly WebBrowser browser;

		public Navigation(WebBrowser browser) { this.browser = browser; }

		public void Go(string url) => browser.Open(url);
		public void Go(string url, LoadFlags flags) => browser.Open(url);
		public void Reload() => browser.Reload();
		public void Reload(ReloadOption option) => browser.Reload();

		public bool CanGoBack => throw Unsupported();
		public bool CanGoForward => throw Unsupported();
		public int HistoryCount => throw Unsupported();
		public bool Back() => throw Unsupported();
		public bool Forward() => throw Unsupported();
		public void Home() => throw Unsupported();
		public void Stop() => throw Unsupported();
		public void Go(int index) => throw Unsupported();
		public void Go(int index, bool relative) => throw Unsupported();
	}
}
