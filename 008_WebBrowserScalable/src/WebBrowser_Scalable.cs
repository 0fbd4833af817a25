/*
 * Wraps the WebBrowser control so a page can be loaded at a chosen zoom and captured as a bitmap
 * or as a saved image. A ZoomNavigate overload records the desired zoom, the target file and the
 * capture flag, clears the ready flag and navigates. The Navigated handler then reapplies the
 * desired zoom through a late-bound ExecWB call. The DocumentCompleted handler renders the control
 * into _bmp or saves a copy of it, then sets IsBmpReady; _bmp is swapped and read only under
 * _Lock.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace WebBrowserScalable
{

	public class WebBrowser_Scalable : WebBrowser {

		// Enumerazioni varie da utilizzare con ActiveXObject e funzione Zoom
		public delegate void RefreshBMPCallBack();

		private enum Exec : int
		{
			OLECMDID_OPTICAL_ZOOM = 63
		}

		private enum ExecOpt : int
		{
			OLECMDEXECOPT_DODEFAULT,
			OLECMDEXECOPT_PROMPTUSER,
			OLECMDEXECOPT_DONTPROMPTUSER,
			OLECMDEXECOPT_SHOWHELP
		}

		RefreshBMPCallBack d;
		int _ZoomPercentage;
		/// <summary>
		/// This stays 0 until ZoomNavigate or Zoom sets it, so a plain Navigate before either of
		/// them makes the Navigated handler call Zoom(0).
		/// </summary>
		int _Desired_ZoomPercentage;
		Bitmap _bmp;
		string _FileName;
		bool _IsToBitmap;
		bool _IsBmpReady;
		object _Lock;

		#region "fuzione esterna alla classe"

		/// <summary>
		/// Scales by how much wider originalBounds is than the control minus 10 pixels. Example:
		/// originalBounds.Width 1210 and Width 610 give a ratio of 1210/600 ≈ 2.017, and 100/2.017
		/// rounds to 50. A control exactly 10 pixels wide gives an infinite ratio and a result of
		/// 0, which is raised to 1. A narrower control or a zero-width originalBounds keeps 100,
		/// and so does any conversion error.
		/// </summary>
		private int int_CalcolatePerc(Rectangle originalBounds) {
			int Result = 100;
			try {
				double ratio;
				ratio = originalBounds.Width / (double)checked(Width - 10);
				if (ratio > 0d) {
					Result = Conversions.ToInteger(Math.Round(100d / ratio));
					if (Result == 0)
						Result = 1;
				}
			}
			catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}

			return Result;
		}

		#endregion

		#region "privates members"

		//######################################################################################## PRIVATES MEMBERS



		private int g_GarbageCollectioner = 0;

		/// <summary>
		/// se avvio dalla Sub Thread non andrà..quindi chiamare dalla sub Async
		/// </summary>
		private void SetBMP() {
			// This runs under _Lock, so BMP waits while the bitmap is swapped. The old bitmap is
			// disposed, so any reference taken earlier from BMP becomes unusable.
			lock (_Lock) {
				// se in precedenza abbiamo disegnato, rilasciamo la risorsa
				if (_bmp != null) {
					_bmp.Dispose();
					_bmp = null;
				}
				_bmp = new Bitmap(Width, Height, PixelFormat.Format32bppPArgb);
				DrawToBitmap(_bmp, new Rectangle(0, 0, Width, Height));

				// Every 100th snapshot resets the counter to 0 and forces a full garbage
				// collection.
				g_GarbageCollectioner = checked(g_GarbageCollectioner + 1);
				if (g_GarbageCollectioner >= 100) {
					g_GarbageCollectioner = 0;
					GC.Collect();
				}
			}
		}

		#endregion

		#region "eventi"

		private void WebBrowser_Scalable_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
		{
			// A non-empty file name takes priority over the capture flag, and the VB comparison
			// treats null as empty. getBMP also refreshes _bmp, and save errors are swallowed.
			if (Operators.CompareString(_FileName, "", false) != 0) {
				try {
					getBMP().Save(_FileName);
				}
				catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}
			} else if (_IsToBitmap) {
				SetBMP();
			}
			// The file overloads also pass isToBitMap as true, so IsBmpReady turns true after a
			// file save as well, even if Save failed.
			_IsBmpReady = _IsToBitmap;
		}

		private void WebBrowser_Scalable_Navigated(object sender, WebBrowserNavigatedEventArgs e)
		{
			// The new page is counted as unzoomed, so Zoom's equality check does not skip
			// reapplying the desired percentage.
			_ZoomPercentage = 100;
			if (_Desired_ZoomPercentage != 100) {
				Zoom(_Desired_ZoomPercentage);
			}
		}

		#endregion

		#region "publics members"

		//###################################################################################PUBLIC METHODS


		public Bitmap getBMP() {
			SetBMP();
			// BMP returns the shared bitmap, which the next capture disposes; the clone is the
			// caller's own copy.
			return (Bitmap)BMP.Clone();
		}

		//###################################################################################PROPERTIEs

		public Bitmap BMP {
			get {
				Bitmap result;
				var tmp = _Lock;
				ObjectFlowControl.CheckForSyncLockOnValueType(tmp);
				bool lockTaken = false;
				try {
					Monitor.Enter(tmp, ref lockTaken);
					result = _bmp;
				}
				finally {
					if (lockTaken)
						Monitor.Exit(tmp);
				}

				return result;
			}
		}

		public bool IsBmpReady {
			get => _IsBmpReady;
		}

		public int DefZoomPercentage {
			set {
				// Zoom returns -1 only on failure, which leaves the stored percentage unchanged;
				// DefZoomPercentage and ZoomPercentage behave identically.
				if (Zoom(value) != -1) {
					_ZoomPercentage = value;
				}
			}

			get => _ZoomPercentage;
		}

		public int ZoomPercentage {
			set {
				if (Zoom(value) != -1) {
					_ZoomPercentage = value;
				}
			}

			get => _ZoomPercentage;
		}

		public void ZoomNavigate_To_ARGB_BMP(string url, int DesiredZoomPerc)
		{
			ZoomNavigate(url, DesiredZoomPerc, true, "");
		}

		public void ZoomNavigate_To_ARGB_BMP(string url, Rectangle originalBounds)
		{
			ZoomNavigate_To_ARGB_BMP(url, int_CalcolatePerc(originalBounds));
		}

		public void ZoomNavigate_To_File(string url, int DesiredZoomPerc, string filename)
		{
			ZoomNavigate(url, DesiredZoomPerc, true, filename);
		}

		public void ZoomNavigate_To_File(string url, Rectangle originalBounds, string filename)
		{
			ZoomNavigate_To_File(url, int_CalcolatePerc(originalBounds), filename);
		}

		// calcola al volo il ratio e zoomma la pagina di conseguenza
		public void ZoomNavigate(string url, Rectangle originalBounds)
		{
			ZoomNavigate(url, int_CalcolatePerc(originalBounds));
		}

		public void ZoomNavigate(string url, int DesiredZoomPerc)
		{
			ZoomNavigate(url, DesiredZoomPerc, false, "");
		}

		public void ZoomNavigate(string url, int DesiredZoomPerc, bool isToBitMap, string Filename)
		{
			_Desired_ZoomPercentage = DesiredZoomPerc;
			_FileName = Filename;
			_IsToBitmap = isToBitMap;
			// This is cleared before navigating, so IsBmpReady stays false until DocumentCompleted
			// runs.
			_IsBmpReady = false;
			Navigate(url);
		}

		public int Zoom(int ZoomPercentage)
		{
			// The ActiveX call is skipped when the percentage is already current. The desired
			// value is stored before the call, so a failed zoom is tried again by the next
			// Navigated handler.
			if (ZoomPercentage != _ZoomPercentage) {
				_Desired_ZoomPercentage = ZoomPercentage;
				try {
					object ax = RuntimeHelpers.GetObjectValue(ActiveXInstance);
					NewLateBinding.LateCall(ax, null, "ExecWB",
						new object[]
						{
								Exec.OLECMDID_OPTICAL_ZOOM,
								ExecOpt.OLECMDEXECOPT_DONTPROMPTUSER,
								ZoomPercentage,
								IntPtr.Zero
						},
						null, null, null,
						true);
					_ZoomPercentage = ZoomPercentage;
				}
				catch (Exception ex) {
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
					// lanciato in caso di errore
					return -1;
				}
			}

			return _ZoomPercentage;
		}

		#endregion

		#region "new"




		public WebBrowser_Scalable() {
			DocumentCompleted += WebBrowser_Scalable_DocumentCompleted;
			Navigated += WebBrowser_Scalable_Navigated;
			_bmp = null;
			_FileName = "";
			_IsToBitmap = false;
			_IsBmpReady = false;
			_Lock = RuntimeHelpers.GetObjectValue(new object());
			ScrollBarsEnabled = false;
		}

		/// <summary>
		/// Unlike the parameterless constructor, this one sets Size, whose width and height SetBMP
		/// and int_CalcolatePerc read.
		/// </summary>
		public WebBrowser_Scalable(int Width, int Height) {
			DocumentCompleted += WebBrowser_Scalable_DocumentCompleted;
			Navigated += WebBrowser_Scalable_Navigated;
			_bmp = null;
			_FileName = "";
			_IsToBitmap = false;
			_IsBmpReady = false;
			_Lock = RuntimeHelpers.GetObjectValue(new object());
			Size = (new Size(Width, Height));
			ScrollBarsEnabled = false;
			d = this.SetBMP;
		}
		#endregion
	}
}
