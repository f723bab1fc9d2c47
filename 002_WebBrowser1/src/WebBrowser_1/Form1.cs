/*
 * Runs a Windows Forms map window that shows a local HTML page in a WebBrowser control and uses it
 * to pick a rectangular area by two corner points. Each search button writes values into named
 * INPUT elements of that page, fires one of its buttons, and then geocodes the same query over
 * HTTP to fill the read-only Information boxes. Clicks on the page are read back by parsing the
 * page's input elements, and in set-area mode the first and second clicks become the top-left and
 * bottom-right corners. Corners can also arrive as command-line arguments, which SetRetangle
 * parses and timer1_Tick draws once the page has had time to load. Save and Exit writes the area
 * to TEMP_GPS.txt and the first corner to Default_GPS_Point.txt in the startup folder.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Net;
using System.IO;
using System.Text;
namespace WebBrowser_1
{
	/// <summary>
	/// Form1 的摘要描述。
	/// </summary>
	public class Form1 : System.Windows.Forms.Form
	{
		/// <summary>
		/// Designer-created controls. The Information boxes show the last looked-up point, the
		/// Search boxes take user queries, and the Top-Left and Bottom-Right group boxes hold the
		/// two corners of the area being set.
		/// </summary>
		private System.Windows.Forms.WebBrowser webBrowser1;
		private System.Windows.Forms.GroupBox groupBox_Information;
		private System.Windows.Forms.TextBox txtBox_ResultLat;
		private System.Windows.Forms.TextBox txtBox_ResultLng;
		private System.Windows.Forms.TextBox txtBox_ResultAddress;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label8;
		private System.Windows.Forms.TextBox txtBox_TM2_LngDegree;
		private System.Windows.Forms.Label label7;
		private System.Windows.Forms.Label label10;
		private System.Windows.Forms.Label label9;
		private System.Windows.Forms.Label label11;
		private System.Windows.Forms.TextBox txtBox_TM2_LatSecond;
		private System.Windows.Forms.TextBox txtBox_TM2_LatMinute;
		private System.Windows.Forms.Label label12;
		private System.Windows.Forms.Label label13;
		private System.Windows.Forms.Label label14;
		private System.Windows.Forms.TextBox txtBox_TM2_LatDegree;
		private System.Windows.Forms.TextBox txtBox_TM2_LngSecond;
		private System.Windows.Forms.TextBox txtBox_TM2_LngMinute;
		private System.Windows.Forms.TextBox txtBox_TM2_LatDirection;
		private System.Windows.Forms.TextBox txtBox_TM2_LngDirection;
		private System.Windows.Forms.GroupBox groupBox_Query;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LatSecond;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LngDirection;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LatMinute;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LatDirection;
		private System.Windows.Forms.Label label19;
		private System.Windows.Forms.Label label6;
		private System.Windows.Forms.Label label20;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LngSecond;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LngMinute;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Label label21;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LatDegree;
		private System.Windows.Forms.Label label15;
		private System.Windows.Forms.Button btnTM2Search;
		private System.Windows.Forms.Label label22;
		private System.Windows.Forms.Label label18;
		private System.Windows.Forms.Label label16;
		private System.Windows.Forms.Button btnLocationSearch;
		private System.Windows.Forms.TextBox txtBox_QueryLat;
		private System.Windows.Forms.Label label17;
		private System.Windows.Forms.TextBox txtBox_QueryLng;
		private System.Windows.Forms.TextBox txtBox_Query_TM2_LngDegree;
		private System.Windows.Forms.Button btnAddressSearch;
		private System.Windows.Forms.TextBox txtBox_QueryAddress;
		private System.Windows.Forms.SplitContainer splitContainer1;
		private System.Windows.Forms.GroupBox groupBox_TopLeft_Point;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lat_Direction;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lng_Direction;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lat_Second;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lat_Minute;
		private System.Windows.Forms.Label label23;
		private System.Windows.Forms.Label label24;
		private System.Windows.Forms.Label label25;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lat_Degree;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lng_Second;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lng_Minute;
		private System.Windows.Forms.Label label26;
		private System.Windows.Forms.Label label27;
		private System.Windows.Forms.Label label28;
		private System.Windows.Forms.Label label29;
		private System.Windows.Forms.TextBox txtBox_Point_TL_TM2_Lng_Degree;
		private System.Windows.Forms.TextBox txtBox_Point_TL_Lat;
		private System.Windows.Forms.TextBox txtBox_Point_TL_Lng;
		private System.Windows.Forms.TextBox txtBox_Point_TL_Address;
		private System.Windows.Forms.Label label30;
		private System.Windows.Forms.Label label31;
		private System.Windows.Forms.Label label32;
		private System.Windows.Forms.Label label33;
		private System.Windows.Forms.GroupBox groupBox_BottomRight_Point;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lat_Direction;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lng_Direction;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lat_Second;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lat_Minute;
		private System.Windows.Forms.Label label34;
		private System.Windows.Forms.Label label35;
		private System.Windows.Forms.Label label36;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lat_Degree;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lng_Second;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lng_Minute;
		private System.Windows.Forms.Label label37;
		private System.Windows.Forms.Label label38;
		private System.Windows.Forms.Label label39;
		private System.Windows.Forms.Label label40;
		private System.Windows.Forms.TextBox txtBox_Point_BR_TM2_Lng_Degree;
		private System.Windows.Forms.TextBox txtBox_Point_BR_Lat;
		private System.Windows.Forms.TextBox txtBox_Point_BR_Lng;
		private System.Windows.Forms.TextBox txtBox_Point_BR_Address;
		private System.Windows.Forms.Label label41;
		private System.Windows.Forms.Label label42;
		private System.Windows.Forms.Label label43;
		private System.Windows.Forms.Label label44;
		private System.Windows.Forms.Button btnSaveAndExit;
		private System.Windows.Forms.Button BtnDragMap;
		private System.Windows.Forms.Button BtnSetArea;
        /// <summary>
        /// These controls, together with textBox1 to textBox10 and label45 to label55, are created
        /// with Visible set to false and are only read and written by button1_Click.
        /// </summary>
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Label label55;
        private System.Windows.Forms.Label label54;
        private System.Windows.Forms.TextBox textBox9;
        private System.Windows.Forms.TextBox textBox10;
        private System.Windows.Forms.TextBox textBox5;
        private System.Windows.Forms.TextBox textBox6;
        private System.Windows.Forms.Label label50;
        private System.Windows.Forms.Label label51;
        private System.Windows.Forms.Label label52;
        private System.Windows.Forms.Label label53;
        private System.Windows.Forms.TextBox textBox7;
        private System.Windows.Forms.TextBox textBox8;
        private System.Windows.Forms.Label label49;
        private System.Windows.Forms.TextBox textBox4;
        private System.Windows.Forms.TextBox textBox2;
        private System.Windows.Forms.Label label48;
        private System.Windows.Forms.Label label47;
        private System.Windows.Forms.Label label46;
        private System.Windows.Forms.Label label45;
        private System.Windows.Forms.TextBox textBox3;
        private System.Windows.Forms.TextBox textBox1;
		private System.Windows.Forms.Label label57;
		private System.Windows.Forms.Label label56;
		/// <summary>
		/// 設計工具所需的變數。
		/// </summary>
		private System.ComponentModel.IContainer components = null;
		/// <summary>
		/// Last values parsed from the page's input elements by Document_Click, kept as raw text
		/// and passed on as "lat,lng" to the reverse lookup.
		/// </summary>
		private string Timer_Lat="";
		private string Timer_Lng="";
		/// <summary>
		/// Scratch arrays for Document_Click: Timer_Item holds an element's OuterHtml split on
		/// spaces, and Timer_SubStr holds one of those tokens split on '='.
		/// </summary>
		private String []Timer_Item;
		private String []Timer_SubStr;
		/// <summary>
		/// Corner counter for set-area mode: 0 means the next page click sets the top-left corner,
		/// 1 means it sets the bottom-right corner, after which it goes back to 0.
		/// </summary>
		private int SetAreaState = 0;
		/// <summary>
		/// When true, page clicks only update the Information boxes. BtnSetArea_Click sets it to
		/// false, and the second corner click sets it back to true.
		/// </summary>
		private bool bDragMapMode = true;
		/// <summary>
		/// Counter advanced by Document_MouseMove while the second corner is awaited. It cycles 1,
		/// 2, 3 and is reset to 3 whenever area picking starts or is cancelled.
		/// </summary>
		private int PolyLineCount = 3;
		/// <summary>
		/// Set in Form1_Load after Navigate is called, so that splitContainer1_Panel1_SizeChanged
		/// leaves webBrowser1.Document alone while InitializeComponent is still laying out the
		/// split container.
		/// </summary>
		private bool bFormInitialized = false;
		/// <summary>
		/// Text written to TEMP_GPS.txt: two "lat|lng" DMS strings joined by '|'.
		/// </summary>
		private string Result="";
		/// <summary>
		/// Output of Environment.GetCommandLineArgs. Index 0 is the program path, and indexes 1 to
		/// 4 are the TL lat, TL lng, BR lat and BR lng fields, each
		/// "degree;minute;second;direction".
		/// </summary>
		private String []RecArgs;
		private System.Windows.Forms.Timer timer1;
		private System.Windows.Forms.Button btnExit;
		public Form1()
		{
			System.Threading.Thread.CurrentThread.CurrentCulture =
				new System.Globalization.CultureInfo("en-US");
			System.Threading.Thread.CurrentThread.CurrentUICulture =
				new System.Globalization.CultureInfo("en-US");
			//
			// Windows Form 設計工具支援的必備項
			//
			InitializeComponent();
		}

		/// <summary>
		/// 清除任何使用中的資源。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Only a managed dispose releases the component container, which owns timer1. The base
			// call always runs.
			if( disposing )
			{
                if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows Form 設計工具產生的程式碼
		/// <summary>
		/// 此為設計工具支援所必須的方法 - 請勿使用程式碼編輯器修改
		/// 這個方法的內容。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.webBrowser1 = new System.Windows.Forms.WebBrowser();
			this.groupBox_Information = new System.Windows.Forms.GroupBox();
			this.txtBox_TM2_LatDirection = new System.Windows.Forms.TextBox();
			this.txtBox_TM2_LngDirection = new System.Windows.Forms.TextBox();
			this.txtBox_TM2_LatSecond = new System.Windows.Forms.TextBox();
			this.txtBox_TM2_LatMinute = new System.Windows.Forms.TextBox();
			this.label12 = new System.Windows.Forms.Label();
			this.label13 = new System.Windows.Forms.Label();
			this.label14 = new System.Windows.Forms.Label();
			this.txtBox_TM2_LatDegree = new System.Windows.Forms.TextBox();
			this.txtBox_TM2_LngSecond = new System.Windows.Forms.TextBox();
			this.txtBox_TM2_LngMinute = new System.Windows.Forms.TextBox();
			this.label11 = new System.Windows.Forms.Label();
			this.label10 = new System.Windows.Forms.Label();
			this.label9 = new System.Windows.Forms.Label();
			this.label8 = new System.Windows.Forms.Label();
			this.txtBox_TM2_LngDegree = new System.Windows.Forms.TextBox();
			this.txtBox_ResultLat = new System.Windows.Forms.TextBox();
			this.txtBox_ResultLng = new System.Windows.Forms.TextBox();
			this.txtBox_ResultAddress = new System.Windows.Forms.TextBox();
			this.label4 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label7 = new System.Windows.Forms.Label();
			this.groupBox_Query = new System.Windows.Forms.GroupBox();
			this.txtBox_Query_TM2_LatSecond = new System.Windows.Forms.TextBox();
			this.txtBox_Query_TM2_LngDirection = new System.Windows.Forms.TextBox();
			this.txtBox_Query_TM2_LatMinute = new System.Windows.Forms.TextBox();
			this.txtBox_Query_TM2_LatDirection = new System.Windows.Forms.TextBox();
			this.label19 = new System.Windows.Forms.Label();
			this.label6 = new System.Windows.Forms.Label();
			this.label20 = new System.Windows.Forms.Label();
			this.txtBox_Query_TM2_LngSecond = new System.Windows.Forms.TextBox();
			this.txtBox_Query_TM2_LngMinute = new System.Windows.Forms.TextBox();
			this.label5 = new System.Windows.Forms.Label();
			this.label21 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.txtBox_Query_TM2_LatDegree = new System.Windows.Forms.TextBox();
			this.label15 = new System.Windows.Forms.Label();
			this.btnTM2Search = new System.Windows.Forms.Button();
			this.label22 = new System.Windows.Forms.Label();
			this.label18 = new System.Windows.Forms.Label();
			this.label16 = new System.Windows.Forms.Label();
			this.btnLocationSearch = new System.Windows.Forms.Button();
			this.txtBox_QueryLat = new System.Windows.Forms.TextBox();
			this.label17 = new System.Windows.Forms.Label();
			this.txtBox_QueryLng = new System.Windows.Forms.TextBox();
			this.txtBox_Query_TM2_LngDegree = new System.Windows.Forms.TextBox();
			this.btnAddressSearch = new System.Windows.Forms.Button();
			this.txtBox_QueryAddress = new System.Windows.Forms.TextBox();
			this.splitContainer1 = new System.Windows.Forms.SplitContainer();
			this.btnExit = new System.Windows.Forms.Button();
			this.label57 = new System.Windows.Forms.Label();
			this.label56 = new System.Windows.Forms.Label();
			this.button1 = new System.Windows.Forms.Button();
			this.label55 = new System.Windows.Forms.Label();
			this.label54 = new System.Windows.Forms.Label();
			this.textBox9 = new System.Windows.Forms.TextBox();
			this.textBox10 = new System.Windows.Forms.TextBox();
			this.textBox5 = new System.Windows.Forms.TextBox();
			this.textBox6 = new System.Windows.Forms.TextBox();
			this.label50 = new System.Windows.Forms.Label();
			this.label51 = new System.Windows.Forms.Label();
			this.label52 = new System.Windows.Forms.Label();
			this.label53 = new System.Windows.Forms.Label();
			this.textBox7 = new System.Windows.Forms.TextBox();
			this.textBox8 = new System.Windows.Forms.TextBox();
			this.label49 = new System.Windows.Forms.Label();
			this.textBox4 = new System.Windows.Forms.TextBox();
			this.textBox2 = new System.Windows.Forms.TextBox();
			this.label48 = new System.Windows.Forms.Label();
			this.label47 = new System.Windows.Forms.Label();
			this.label46 = new System.Windows.Forms.Label();
			this.label45 = new System.Windows.Forms.Label();
			this.textBox3 = new System.Windows.Forms.TextBox();
			this.textBox1 = new System.Windows.Forms.TextBox();
			this.BtnDragMap = new System.Windows.Forms.Button();
			this.BtnSetArea = new System.Windows.Forms.Button();
			this.btnSaveAndExit = new System.Windows.Forms.Button();
			this.groupBox_BottomRight_Point = new System.Windows.Forms.GroupBox();
			this.txtBox_Point_BR_TM2_Lat_Direction = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_TM2_Lng_Direction = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_TM2_Lat_Second = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_TM2_Lat_Minute = new System.Windows.Forms.TextBox();
			this.label34 = new System.Windows.Forms.Label();
			this.label35 = new System.Windows.Forms.Label();
			this.label36 = new System.Windows.Forms.Label();
			this.txtBox_Point_BR_TM2_Lat_Degree = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_TM2_Lng_Second = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_TM2_Lng_Minute = new System.Windows.Forms.TextBox();
			this.label37 = new System.Windows.Forms.Label();
			this.label38 = new System.Windows.Forms.Label();
			this.label39 = new System.Windows.Forms.Label();
			this.label40 = new System.Windows.Forms.Label();
			this.txtBox_Point_BR_TM2_Lng_Degree = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_Lng = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_Lat = new System.Windows.Forms.TextBox();
			this.txtBox_Point_BR_Address = new System.Windows.Forms.TextBox();
			this.label43 = new System.Windows.Forms.Label();
			this.label41 = new System.Windows.Forms.Label();
			this.label42 = new System.Windows.Forms.Label();
			this.label44 = new System.Windows.Forms.Label();
			this.groupBox_TopLeft_Point = new System.Windows.Forms.GroupBox();
			this.txtBox_Point_TL_TM2_Lat_Direction = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_TM2_Lng_Direction = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_TM2_Lat_Second = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_TM2_Lat_Minute = new System.Windows.Forms.TextBox();
			this.label23 = new System.Windows.Forms.Label();
			this.label24 = new System.Windows.Forms.Label();
			this.label25 = new System.Windows.Forms.Label();
			this.txtBox_Point_TL_TM2_Lat_Degree = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_TM2_Lng_Second = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_TM2_Lng_Minute = new System.Windows.Forms.TextBox();
			this.label26 = new System.Windows.Forms.Label();
			this.label27 = new System.Windows.Forms.Label();
			this.label28 = new System.Windows.Forms.Label();
			this.label29 = new System.Windows.Forms.Label();
			this.txtBox_Point_TL_TM2_Lng_Degree = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_Address = new System.Windows.Forms.TextBox();
			this.txtBox_Point_TL_Lat = new System.Windows.Forms.TextBox();
			this.label30 = new System.Windows.Forms.Label();
			this.txtBox_Point_TL_Lng = new System.Windows.Forms.TextBox();
			this.label33 = new System.Windows.Forms.Label();
			this.label31 = new System.Windows.Forms.Label();
			this.label32 = new System.Windows.Forms.Label();
			this.timer1 = new System.Windows.Forms.Timer(this.components);
			this.groupBox_Information.SuspendLayout();
			this.groupBox_Query.SuspendLayout();
			this.splitContainer1.Panel1.SuspendLayout();
			this.splitContainer1.Panel2.SuspendLayout();
			this.splitContainer1.SuspendLayout();
			this.groupBox_BottomRight_Point.SuspendLayout();
			this.groupBox_TopLeft_Point.SuspendLayout();
			this.SuspendLayout();
			// 
			// webBrowser1
			// 
			this.webBrowser1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.webBrowser1.Location = new System.Drawing.Point(0, 0);
			this.webBrowser1.MinimumSize = new System.Drawing.Size(20, 20);
			this.webBrowser1.Name = "webBrowser1";
			this.webBrowser1.Size = new System.Drawing.Size(732, 420);
			this.webBrowser1.TabIndex = 0;
			// 
			// groupBox_Information
			// 
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LatDirection);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LngDirection);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LatSecond);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LatMinute);
			this.groupBox_Information.Controls.Add(this.label12);
			this.groupBox_Information.Controls.Add(this.label13);
			this.groupBox_Information.Controls.Add(this.label14);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LatDegree);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LngSecond);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LngMinute);
			this.groupBox_Information.Controls.Add(this.label11);
			this.groupBox_Information.Controls.Add(this.label10);
			this.groupBox_Information.Controls.Add(this.label9);
			this.groupBox_Information.Controls.Add(this.label8);
			this.groupBox_Information.Controls.Add(this.txtBox_TM2_LngDegree);
			this.groupBox_Information.Controls.Add(this.txtBox_ResultLat);
			this.groupBox_Information.Controls.Add(this.txtBox_ResultLng);
			this.groupBox_Information.Controls.Add(this.txtBox_ResultAddress);
			this.groupBox_Information.Controls.Add(this.label4);
			this.groupBox_Information.Controls.Add(this.label3);
			this.groupBox_Information.Controls.Add(this.label2);
			this.groupBox_Information.Controls.Add(this.label7);
			this.groupBox_Information.Location = new System.Drawing.Point(22, 6);
			this.groupBox_Information.Name = "groupBox_Information";
			this.groupBox_Information.Size = new System.Drawing.Size(277, 130);
			this.groupBox_Information.TabIndex = 1;
			this.groupBox_Information.TabStop = false;
			this.groupBox_Information.Text = "Information";
			// 
			// txtBox_TM2_LatDirection
			// 
			this.txtBox_TM2_LatDirection.Location = new System.Drawing.Point(244, 99);
			this.txtBox_TM2_LatDirection.Name = "txtBox_TM2_LatDirection";
			this.txtBox_TM2_LatDirection.ReadOnly = true;
			this.txtBox_TM2_LatDirection.Size = new System.Drawing.Size(25, 22);
			this.txtBox_TM2_LatDirection.TabIndex = 15;
			this.txtBox_TM2_LatDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_TM2_LngDirection
			// 
			this.txtBox_TM2_LngDirection.Location = new System.Drawing.Point(244, 71);
			this.txtBox_TM2_LngDirection.Name = "txtBox_TM2_LngDirection";
			this.txtBox_TM2_LngDirection.ReadOnly = true;
			this.txtBox_TM2_LngDirection.Size = new System.Drawing.Size(25, 22);
			this.txtBox_TM2_LngDirection.TabIndex = 11;
			this.txtBox_TM2_LngDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_TM2_LatSecond
			// 
			this.txtBox_TM2_LatSecond.Location = new System.Drawing.Point(178, 99);
			this.txtBox_TM2_LatSecond.Name = "txtBox_TM2_LatSecond";
			this.txtBox_TM2_LatSecond.ReadOnly = true;
			this.txtBox_TM2_LatSecond.Size = new System.Drawing.Size(50, 22);
			this.txtBox_TM2_LatSecond.TabIndex = 14;
			this.txtBox_TM2_LatSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_TM2_LatMinute
			// 
			this.txtBox_TM2_LatMinute.Location = new System.Drawing.Point(125, 99);
			this.txtBox_TM2_LatMinute.Name = "txtBox_TM2_LatMinute";
			this.txtBox_TM2_LatMinute.ReadOnly = true;
			this.txtBox_TM2_LatMinute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_TM2_LatMinute.TabIndex = 13;
			this.txtBox_TM2_LatMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label12
			// 
			this.label12.AutoSize = true;
			this.label12.Location = new System.Drawing.Point(230, 99);
			this.label12.Name = "label12";
			this.label12.Size = new System.Drawing.Size(10, 12);
			this.label12.TabIndex = 65;
			this.label12.Text = "\"";
			// 
			// label13
			// 
			this.label13.AutoSize = true;
			this.label13.Location = new System.Drawing.Point(167, 99);
			this.label13.Name = "label13";
			this.label13.Size = new System.Drawing.Size(7, 12);
			this.label13.TabIndex = 64;
			this.label13.Text = "\'";
			// 
			// label14
			// 
			this.label14.AutoSize = true;
			this.label14.Location = new System.Drawing.Point(111, 99);
			this.label14.Name = "label14";
			this.label14.Size = new System.Drawing.Size(8, 12);
			this.label14.TabIndex = 63;
			this.label14.Text = "°";
			// 
			// txtBox_TM2_LatDegree
			// 
			this.txtBox_TM2_LatDegree.Location = new System.Drawing.Point(69, 99);
			this.txtBox_TM2_LatDegree.Name = "txtBox_TM2_LatDegree";
			this.txtBox_TM2_LatDegree.ReadOnly = true;
			this.txtBox_TM2_LatDegree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_TM2_LatDegree.TabIndex = 12;
			this.txtBox_TM2_LatDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_TM2_LngSecond
			// 
			this.txtBox_TM2_LngSecond.Location = new System.Drawing.Point(178, 71);
			this.txtBox_TM2_LngSecond.Name = "txtBox_TM2_LngSecond";
			this.txtBox_TM2_LngSecond.ReadOnly = true;
			this.txtBox_TM2_LngSecond.Size = new System.Drawing.Size(50, 22);
			this.txtBox_TM2_LngSecond.TabIndex = 10;
			this.txtBox_TM2_LngSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_TM2_LngMinute
			// 
			this.txtBox_TM2_LngMinute.Location = new System.Drawing.Point(125, 71);
			this.txtBox_TM2_LngMinute.Name = "txtBox_TM2_LngMinute";
			this.txtBox_TM2_LngMinute.ReadOnly = true;
			this.txtBox_TM2_LngMinute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_TM2_LngMinute.TabIndex = 9;
			this.txtBox_TM2_LngMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label11
			// 
			this.label11.AutoSize = true;
			this.label11.Location = new System.Drawing.Point(230, 71);
			this.label11.Name = "label11";
			this.label11.Size = new System.Drawing.Size(10, 12);
			this.label11.TabIndex = 62;
			this.label11.Text = "\"";
			// 
			// label10
			// 
			this.label10.AutoSize = true;
			this.label10.Location = new System.Drawing.Point(167, 71);
			this.label10.Name = "label10";
			this.label10.Size = new System.Drawing.Size(7, 12);
			this.label10.TabIndex = 61;
			this.label10.Text = "\'";
			// 
			// label9
			// 
			this.label9.AutoSize = true;
			this.label9.Location = new System.Drawing.Point(111, 71);
			this.label9.Name = "label9";
			this.label9.Size = new System.Drawing.Size(8, 12);
			this.label9.TabIndex = 60;
			this.label9.Text = "°";
			// 
			// label8
			// 
			this.label8.AutoSize = true;
			this.label8.Location = new System.Drawing.Point(8, 102);
			this.label8.Name = "label8";
			this.label8.Size = new System.Drawing.Size(55, 12);
			this.label8.TabIndex = 59;
			this.label8.Text = "TM2_Lat :";
			// 
			// txtBox_TM2_LngDegree
			// 
			this.txtBox_TM2_LngDegree.Location = new System.Drawing.Point(69, 71);
			this.txtBox_TM2_LngDegree.Name = "txtBox_TM2_LngDegree";
			this.txtBox_TM2_LngDegree.ReadOnly = true;
			this.txtBox_TM2_LngDegree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_TM2_LngDegree.TabIndex = 8;
			this.txtBox_TM2_LngDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_ResultLat
			// 
			this.txtBox_ResultLat.Location = new System.Drawing.Point(189, 45);
			this.txtBox_ResultLat.Name = "txtBox_ResultLat";
			this.txtBox_ResultLat.ReadOnly = true;
			this.txtBox_ResultLat.Size = new System.Drawing.Size(80, 22);
			this.txtBox_ResultLat.TabIndex = 7;
			this.txtBox_ResultLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_ResultLng
			// 
			this.txtBox_ResultLng.Location = new System.Drawing.Point(69, 45);
			this.txtBox_ResultLng.Name = "txtBox_ResultLng";
			this.txtBox_ResultLng.ReadOnly = true;
			this.txtBox_ResultLng.Size = new System.Drawing.Size(83, 22);
			this.txtBox_ResultLng.TabIndex = 6;
			this.txtBox_ResultLng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_ResultAddress
			// 
			this.txtBox_ResultAddress.Location = new System.Drawing.Point(69, 17);
			this.txtBox_ResultAddress.Name = "txtBox_ResultAddress";
			this.txtBox_ResultAddress.ReadOnly = true;
			this.txtBox_ResultAddress.Size = new System.Drawing.Size(200, 22);
			this.txtBox_ResultAddress.TabIndex = 5;
			// 
			// label4
			// 
			this.label4.AutoSize = true;
			this.label4.Location = new System.Drawing.Point(16, 20);
			this.label4.Name = "label4";
			this.label4.Size = new System.Drawing.Size(48, 12);
			this.label4.TabIndex = 55;
			this.label4.Text = "Address: ";
			// 
			// label3
			// 
			this.label3.AutoSize = true;
			this.label3.Location = new System.Drawing.Point(43, 48);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(26, 12);
			this.label3.TabIndex = 57;
			this.label3.Text = "Lng: ";
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(154, 48);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(30, 12);
			this.label2.TabIndex = 56;
			this.label2.Text = "Lat: ";
			// 
			// label7
			// 
			this.label7.AutoSize = true;
			this.label7.Location = new System.Drawing.Point(8, 74);
			this.label7.Name = "label7";
			this.label7.Size = new System.Drawing.Size(56, 12);
			this.label7.TabIndex = 58;
			this.label7.Text = "TM2_Lng:";
			// 
			// groupBox_Query
			// 
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LatSecond);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LngDirection);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LatMinute);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LatDirection);
			this.groupBox_Query.Controls.Add(this.label19);
			this.groupBox_Query.Controls.Add(this.label6);
			this.groupBox_Query.Controls.Add(this.label20);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LngSecond);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LngMinute);
			this.groupBox_Query.Controls.Add(this.label5);
			this.groupBox_Query.Controls.Add(this.label21);
			this.groupBox_Query.Controls.Add(this.label1);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LatDegree);
			this.groupBox_Query.Controls.Add(this.label15);
			this.groupBox_Query.Controls.Add(this.btnTM2Search);
			this.groupBox_Query.Controls.Add(this.label22);
			this.groupBox_Query.Controls.Add(this.label18);
			this.groupBox_Query.Controls.Add(this.label16);
			this.groupBox_Query.Controls.Add(this.btnLocationSearch);
			this.groupBox_Query.Controls.Add(this.txtBox_QueryLat);
			this.groupBox_Query.Controls.Add(this.label17);
			this.groupBox_Query.Controls.Add(this.txtBox_QueryLng);
			this.groupBox_Query.Controls.Add(this.txtBox_Query_TM2_LngDegree);
			this.groupBox_Query.Controls.Add(this.btnAddressSearch);
			this.groupBox_Query.Controls.Add(this.txtBox_QueryAddress);
			this.groupBox_Query.Location = new System.Drawing.Point(318, 6);
			this.groupBox_Query.Name = "groupBox_Query";
			this.groupBox_Query.Size = new System.Drawing.Size(383, 130);
			this.groupBox_Query.TabIndex = 2;
			this.groupBox_Query.TabStop = false;
			this.groupBox_Query.Text = "Search";
			// 
			// txtBox_Query_TM2_LatSecond
			// 
			this.txtBox_Query_TM2_LatSecond.Location = new System.Drawing.Point(180, 104);
			this.txtBox_Query_TM2_LatSecond.Name = "txtBox_Query_TM2_LatSecond";
			this.txtBox_Query_TM2_LatSecond.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Query_TM2_LatSecond.TabIndex = 27;
			this.txtBox_Query_TM2_LatSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Query_TM2_LngDirection
			// 
			this.txtBox_Query_TM2_LngDirection.Location = new System.Drawing.Point(244, 76);
			this.txtBox_Query_TM2_LngDirection.Name = "txtBox_Query_TM2_LngDirection";
			this.txtBox_Query_TM2_LngDirection.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Query_TM2_LngDirection.TabIndex = 24;
			this.txtBox_Query_TM2_LngDirection.Text = "E";
			this.txtBox_Query_TM2_LngDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_Query_TM2_LatMinute
			// 
			this.txtBox_Query_TM2_LatMinute.Location = new System.Drawing.Point(125, 104);
			this.txtBox_Query_TM2_LatMinute.Name = "txtBox_Query_TM2_LatMinute";
			this.txtBox_Query_TM2_LatMinute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Query_TM2_LatMinute.TabIndex = 26;
			this.txtBox_Query_TM2_LatMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Query_TM2_LatDirection
			// 
			this.txtBox_Query_TM2_LatDirection.Location = new System.Drawing.Point(244, 104);
			this.txtBox_Query_TM2_LatDirection.Name = "txtBox_Query_TM2_LatDirection";
			this.txtBox_Query_TM2_LatDirection.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Query_TM2_LatDirection.TabIndex = 28;
			this.txtBox_Query_TM2_LatDirection.Text = "N";
			this.txtBox_Query_TM2_LatDirection.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// label19
			// 
			this.label19.AutoSize = true;
			this.label19.Location = new System.Drawing.Point(232, 104);
			this.label19.Name = "label19";
			this.label19.Size = new System.Drawing.Size(10, 12);
			this.label19.TabIndex = 76;
			this.label19.Text = "\"";
			// 
			// label6
			// 
			this.label6.AutoSize = true;
			this.label6.Location = new System.Drawing.Point(17, 22);
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size(45, 12);
			this.label6.TabIndex = 66;
			this.label6.Text = "Address:";
			// 
			// label20
			// 
			this.label20.AutoSize = true;
			this.label20.Location = new System.Drawing.Point(167, 104);
			this.label20.Name = "label20";
			this.label20.Size = new System.Drawing.Size(7, 12);
			this.label20.TabIndex = 75;
			this.label20.Text = "\'";
			// 
			// txtBox_Query_TM2_LngSecond
			// 
			this.txtBox_Query_TM2_LngSecond.Location = new System.Drawing.Point(180, 76);
			this.txtBox_Query_TM2_LngSecond.Name = "txtBox_Query_TM2_LngSecond";
			this.txtBox_Query_TM2_LngSecond.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Query_TM2_LngSecond.TabIndex = 23;
			this.txtBox_Query_TM2_LngSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Query_TM2_LngMinute
			// 
			this.txtBox_Query_TM2_LngMinute.Location = new System.Drawing.Point(125, 76);
			this.txtBox_Query_TM2_LngMinute.Name = "txtBox_Query_TM2_LngMinute";
			this.txtBox_Query_TM2_LngMinute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Query_TM2_LngMinute.TabIndex = 22;
			this.txtBox_Query_TM2_LngMinute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label5
			// 
			this.label5.AutoSize = true;
			this.label5.Location = new System.Drawing.Point(38, 49);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(23, 12);
			this.label5.TabIndex = 68;
			this.label5.Text = "Lng:";
			// 
			// label21
			// 
			this.label21.AutoSize = true;
			this.label21.Location = new System.Drawing.Point(111, 104);
			this.label21.Name = "label21";
			this.label21.Size = new System.Drawing.Size(8, 12);
			this.label21.TabIndex = 74;
			this.label21.Text = "°";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(157, 49);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(27, 12);
			this.label1.TabIndex = 67;
			this.label1.Text = "Lat:";
			// 
			// txtBox_Query_TM2_LatDegree
			// 
			this.txtBox_Query_TM2_LatDegree.Location = new System.Drawing.Point(69, 104);
			this.txtBox_Query_TM2_LatDegree.Name = "txtBox_Query_TM2_LatDegree";
			this.txtBox_Query_TM2_LatDegree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Query_TM2_LatDegree.TabIndex = 25;
			this.txtBox_Query_TM2_LatDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label15
			// 
			this.label15.AutoSize = true;
			this.label15.Location = new System.Drawing.Point(232, 76);
			this.label15.Name = "label15";
			this.label15.Size = new System.Drawing.Size(10, 12);
			this.label15.TabIndex = 72;
			this.label15.Text = "\"";
			// 
			// btnTM2Search
			// 
			this.btnTM2Search.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.btnTM2Search.Location = new System.Drawing.Point(275, 79);
			this.btnTM2Search.Name = "btnTM2Search";
			this.btnTM2Search.Size = new System.Drawing.Size(104, 41);
			this.btnTM2Search.TabIndex = 29;
			this.btnTM2Search.Text = "Search by TM2";
			this.btnTM2Search.UseVisualStyleBackColor = true;
			this.btnTM2Search.Click += new System.EventHandler(this.btnTM2Search_Click);
			// 
			// label22
			// 
			this.label22.AutoSize = true;
			this.label22.Location = new System.Drawing.Point(6, 106);
			this.label22.Name = "label22";
			this.label22.Size = new System.Drawing.Size(55, 12);
			this.label22.TabIndex = 73;
			this.label22.Text = "TM2_Lat :";
			// 
			// label18
			// 
			this.label18.AutoSize = true;
			this.label18.Location = new System.Drawing.Point(6, 78);
			this.label18.Name = "label18";
			this.label18.Size = new System.Drawing.Size(56, 12);
			this.label18.TabIndex = 69;
			this.label18.Text = "TM2_Lng:";
			// 
			// label16
			// 
			this.label16.AutoSize = true;
			this.label16.Location = new System.Drawing.Point(167, 76);
			this.label16.Name = "label16";
			this.label16.Size = new System.Drawing.Size(7, 12);
			this.label16.TabIndex = 71;
			this.label16.Text = "\'";
			// 
			// btnLocationSearch
			// 
			this.btnLocationSearch.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.btnLocationSearch.Location = new System.Drawing.Point(275, 43);
			this.btnLocationSearch.Name = "btnLocationSearch";
			this.btnLocationSearch.Size = new System.Drawing.Size(104, 32);
			this.btnLocationSearch.TabIndex = 20;
			this.btnLocationSearch.Text = "Search by Location";
			this.btnLocationSearch.UseVisualStyleBackColor = true;
			this.btnLocationSearch.Click += new System.EventHandler(this.btnLocationSearch_Click);
			// 
			// txtBox_QueryLat
			// 
			this.txtBox_QueryLat.Location = new System.Drawing.Point(189, 45);
			this.txtBox_QueryLat.Name = "txtBox_QueryLat";
			this.txtBox_QueryLat.Size = new System.Drawing.Size(80, 22);
			this.txtBox_QueryLat.TabIndex = 19;
			this.txtBox_QueryLat.Text = "35.6961111";
			this.txtBox_QueryLat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label17
			// 
			this.label17.AutoSize = true;
			this.label17.Location = new System.Drawing.Point(111, 76);
			this.label17.Name = "label17";
			this.label17.Size = new System.Drawing.Size(8, 12);
			this.label17.TabIndex = 70;
			this.label17.Text = "°";
			// 
			// txtBox_QueryLng
			// 
			this.txtBox_QueryLng.Location = new System.Drawing.Point(69, 45);
			this.txtBox_QueryLng.Name = "txtBox_QueryLng";
			this.txtBox_QueryLng.Size = new System.Drawing.Size(80, 22);
			this.txtBox_QueryLng.TabIndex = 18;
			this.txtBox_QueryLng.Text = "51.4230556";
			this.txtBox_QueryLng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Query_TM2_LngDegree
			// 
			this.txtBox_Query_TM2_LngDegree.Location = new System.Drawing.Point(69, 76);
			this.txtBox_Query_TM2_LngDegree.Name = "txtBox_Query_TM2_LngDegree";
			this.txtBox_Query_TM2_LngDegree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Query_TM2_LngDegree.TabIndex = 21;
			this.txtBox_Query_TM2_LngDegree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// btnAddressSearch
			// 
			this.btnAddressSearch.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.btnAddressSearch.Location = new System.Drawing.Point(275, 11);
			this.btnAddressSearch.Name = "btnAddressSearch";
			this.btnAddressSearch.Size = new System.Drawing.Size(104, 28);
			this.btnAddressSearch.TabIndex = 17;
			this.btnAddressSearch.Text = "Search by Address";
			this.btnAddressSearch.UseVisualStyleBackColor = true;
			this.btnAddressSearch.Click += new System.EventHandler(this.btnAddressSearch_Click);
			// 
			// txtBox_QueryAddress
			// 
			this.txtBox_QueryAddress.Location = new System.Drawing.Point(69, 17);
			this.txtBox_QueryAddress.Name = "txtBox_QueryAddress";
			this.txtBox_QueryAddress.Size = new System.Drawing.Size(200, 22);
			this.txtBox_QueryAddress.TabIndex = 16;
			this.txtBox_QueryAddress.Text = "Tehran";
			// 
			// splitContainer1
			// 
			this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.splitContainer1.Location = new System.Drawing.Point(0, 0);
			this.splitContainer1.Name = "splitContainer1";
			this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
			// 
			// splitContainer1.Panel1
			// 
			this.splitContainer1.Panel1.Controls.Add(this.webBrowser1);
			this.splitContainer1.Panel1.SizeChanged += new System.EventHandler(this.splitContainer1_Panel1_SizeChanged);
			// 
			// splitContainer1.Panel2
			// 
			this.splitContainer1.Panel2.AutoScroll = true;
			this.splitContainer1.Panel2.Controls.Add(this.btnExit);
			this.splitContainer1.Panel2.Controls.Add(this.label57);
			this.splitContainer1.Panel2.Controls.Add(this.label56);
			this.splitContainer1.Panel2.Controls.Add(this.button1);
			this.splitContainer1.Panel2.Controls.Add(this.label55);
			this.splitContainer1.Panel2.Controls.Add(this.label54);
			this.splitContainer1.Panel2.Controls.Add(this.textBox9);
			this.splitContainer1.Panel2.Controls.Add(this.textBox10);
			this.splitContainer1.Panel2.Controls.Add(this.textBox5);
			this.splitContainer1.Panel2.Controls.Add(this.textBox6);
			this.splitContainer1.Panel2.Controls.Add(this.label50);
			this.splitContainer1.Panel2.Controls.Add(this.label51);
			this.splitContainer1.Panel2.Controls.Add(this.label52);
			this.splitContainer1.Panel2.Controls.Add(this.label53);
			this.splitContainer1.Panel2.Controls.Add(this.textBox7);
			this.splitContainer1.Panel2.Controls.Add(this.textBox8);
			this.splitContainer1.Panel2.Controls.Add(this.label49);
			this.splitContainer1.Panel2.Controls.Add(this.textBox4);
			this.splitContainer1.Panel2.Controls.Add(this.textBox2);
			this.splitContainer1.Panel2.Controls.Add(this.label48);
			this.splitContainer1.Panel2.Controls.Add(this.label47);
			this.splitContainer1.Panel2.Controls.Add(this.label46);
			this.splitContainer1.Panel2.Controls.Add(this.label45);
			this.splitContainer1.Panel2.Controls.Add(this.textBox3);
			this.splitContainer1.Panel2.Controls.Add(this.textBox1);
			this.splitContainer1.Panel2.Controls.Add(this.BtnDragMap);
			this.splitContainer1.Panel2.Controls.Add(this.BtnSetArea);
			this.splitContainer1.Panel2.Controls.Add(this.btnSaveAndExit);
			this.splitContainer1.Panel2.Controls.Add(this.groupBox_BottomRight_Point);
			this.splitContainer1.Panel2.Controls.Add(this.groupBox_TopLeft_Point);
			this.splitContainer1.Panel2.Controls.Add(this.groupBox_Information);
			this.splitContainer1.Panel2.Controls.Add(this.groupBox_Query);
			this.splitContainer1.Size = new System.Drawing.Size(732, 716);
			this.splitContainer1.SplitterDistance = 420;
			this.splitContainer1.TabIndex = 48;
			// 
			// btnExit
			// 
			this.btnExit.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.btnExit.Location = new System.Drawing.Point(589, 255);
			this.btnExit.Name = "btnExit";
			this.btnExit.Size = new System.Drawing.Size(109, 29);
			this.btnExit.TabIndex = 77;
			this.btnExit.Text = "Exit without Save";
			this.btnExit.UseVisualStyleBackColor = true;
			this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
			// 
			// label57
			// 
			this.label57.AutoSize = true;
			this.label57.Location = new System.Drawing.Point(620, 159);
			this.label57.Name = "label57";
			this.label57.Size = new System.Drawing.Size(84, 12);
			this.label57.TabIndex = 76;
			this.label57.Text = "set a trigger area.";
			// 
			// label56
			// 
			this.label56.AutoSize = true;
			this.label56.Location = new System.Drawing.Point(580, 144);
			this.label56.Name = "label56";
			this.label56.Size = new System.Drawing.Size(101, 12);
			this.label56.TabIndex = 41;
			this.label56.Text = "※Click two point to";
			// 
			// button1
			// 
			this.button1.Location = new System.Drawing.Point(456, 394);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(75, 23);
			this.button1.TabIndex = 75;
			this.button1.Text = "Start";
			this.button1.UseVisualStyleBackColor = true;
			this.button1.Visible = false;
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// label55
			// 
			this.label55.AutoSize = true;
			this.label55.Location = new System.Drawing.Point(430, 405);
			this.label55.Name = "label55";
			this.label55.Size = new System.Drawing.Size(10, 12);
			this.label55.TabIndex = 74;
			this.label55.Text = "\"";
			this.label55.Visible = false;
			// 
			// label54
			// 
			this.label54.AutoSize = true;
			this.label54.Location = new System.Drawing.Point(430, 377);
			this.label54.Name = "label54";
			this.label54.Size = new System.Drawing.Size(10, 12);
			this.label54.TabIndex = 52;
			this.label54.Text = "\"";
			this.label54.Visible = false;
			// 
			// textBox9
			// 
			this.textBox9.Location = new System.Drawing.Point(367, 408);
			this.textBox9.Name = "textBox9";
			this.textBox9.Size = new System.Drawing.Size(63, 22);
			this.textBox9.TabIndex = 73;
			this.textBox9.Visible = false;
			// 
			// textBox10
			// 
			this.textBox10.Location = new System.Drawing.Point(367, 380);
			this.textBox10.Name = "textBox10";
			this.textBox10.Size = new System.Drawing.Size(63, 22);
			this.textBox10.TabIndex = 72;
			this.textBox10.Visible = false;
			// 
			// textBox5
			// 
			this.textBox5.Location = new System.Drawing.Point(295, 408);
			this.textBox5.Name = "textBox5";
			this.textBox5.Size = new System.Drawing.Size(63, 22);
			this.textBox5.TabIndex = 69;
			this.textBox5.Visible = false;
			// 
			// textBox6
			// 
			this.textBox6.Location = new System.Drawing.Point(295, 380);
			this.textBox6.Name = "textBox6";
			this.textBox6.Size = new System.Drawing.Size(63, 22);
			this.textBox6.TabIndex = 67;
			this.textBox6.Visible = false;
			// 
			// label50
			// 
			this.label50.AutoSize = true;
			this.label50.Location = new System.Drawing.Point(357, 408);
			this.label50.Name = "label50";
			this.label50.Size = new System.Drawing.Size(7, 12);
			this.label50.TabIndex = 71;
			this.label50.Text = "\'";
			this.label50.Visible = false;
			// 
			// label51
			// 
			this.label51.AutoSize = true;
			this.label51.Location = new System.Drawing.Point(357, 377);
			this.label51.Name = "label51";
			this.label51.Size = new System.Drawing.Size(7, 12);
			this.label51.TabIndex = 64;
			this.label51.Text = "\'";
			this.label51.Visible = false;
			// 
			// label52
			// 
			this.label52.AutoSize = true;
			this.label52.Location = new System.Drawing.Point(281, 408);
			this.label52.Name = "label52";
			this.label52.Size = new System.Drawing.Size(8, 12);
			this.label52.TabIndex = 70;
			this.label52.Text = "°";
			this.label52.Visible = false;
			// 
			// label53
			// 
			this.label53.AutoSize = true;
			this.label53.Location = new System.Drawing.Point(281, 380);
			this.label53.Name = "label53";
			this.label53.Size = new System.Drawing.Size(8, 12);
			this.label53.TabIndex = 65;
			this.label53.Text = "°";
			this.label53.Visible = false;
			// 
			// textBox7
			// 
			this.textBox7.Location = new System.Drawing.Point(214, 408);
			this.textBox7.Name = "textBox7";
			this.textBox7.Size = new System.Drawing.Size(63, 22);
			this.textBox7.TabIndex = 68;
			this.textBox7.Visible = false;
			// 
			// textBox8
			// 
			this.textBox8.Location = new System.Drawing.Point(214, 380);
			this.textBox8.Name = "textBox8";
			this.textBox8.Size = new System.Drawing.Size(63, 22);
			this.textBox8.TabIndex = 66;
			this.textBox8.Visible = false;
			// 
			// label49
			// 
			this.label49.AutoSize = true;
			this.label49.Location = new System.Drawing.Point(181, 399);
			this.label49.Name = "label49";
			this.label49.Size = new System.Drawing.Size(27, 12);
			this.label49.TabIndex = 63;
			this.label49.Text = "---->";
			this.label49.Visible = false;
			// 
			// textBox4
			// 
			this.textBox4.Location = new System.Drawing.Point(106, 408);
			this.textBox4.Name = "textBox4";
			this.textBox4.Size = new System.Drawing.Size(63, 22);
			this.textBox4.TabIndex = 60;
			this.textBox4.Visible = false;
			// 
			// textBox2
			// 
			this.textBox2.Location = new System.Drawing.Point(106, 380);
			this.textBox2.Name = "textBox2";
			this.textBox2.Size = new System.Drawing.Size(63, 22);
			this.textBox2.TabIndex = 58;
			this.textBox2.Visible = false;
			// 
			// label48
			// 
			this.label48.AutoSize = true;
			this.label48.Location = new System.Drawing.Point(168, 408);
			this.label48.Name = "label48";
			this.label48.Size = new System.Drawing.Size(7, 12);
			this.label48.TabIndex = 62;
			this.label48.Text = "\'";
			this.label48.Visible = false;
			// 
			// label47
			// 
			this.label47.AutoSize = true;
			this.label47.Location = new System.Drawing.Point(168, 377);
			this.label47.Name = "label47";
			this.label47.Size = new System.Drawing.Size(7, 12);
			this.label47.TabIndex = 41;
			this.label47.Text = "\'";
			this.label47.Visible = false;
			// 
			// label46
			// 
			this.label46.AutoSize = true;
			this.label46.Location = new System.Drawing.Point(92, 408);
			this.label46.Name = "label46";
			this.label46.Size = new System.Drawing.Size(8, 12);
			this.label46.TabIndex = 61;
			this.label46.Text = "°";
			this.label46.Visible = false;
			// 
			// label45
			// 
			this.label45.AutoSize = true;
			this.label45.Location = new System.Drawing.Point(92, 380);
			this.label45.Name = "label45";
			this.label45.Size = new System.Drawing.Size(8, 12);
			this.label45.TabIndex = 41;
			this.label45.Text = "°";
			this.label45.Visible = false;
			// 
			// textBox3
			// 
			this.textBox3.Location = new System.Drawing.Point(25, 408);
			this.textBox3.Name = "textBox3";
			this.textBox3.Size = new System.Drawing.Size(63, 22);
			this.textBox3.TabIndex = 59;
			this.textBox3.Visible = false;
			// 
			// textBox1
			// 
			this.textBox1.Location = new System.Drawing.Point(25, 380);
			this.textBox1.Name = "textBox1";
			this.textBox1.Size = new System.Drawing.Size(63, 22);
			this.textBox1.TabIndex = 57;
			this.textBox1.Visible = false;
			// 
			// BtnDragMap
			// 
			this.BtnDragMap.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.BtnDragMap.Location = new System.Drawing.Point(648, 176);
			this.BtnDragMap.Name = "BtnDragMap";
			this.BtnDragMap.Size = new System.Drawing.Size(59, 36);
			this.BtnDragMap.TabIndex = 56;
			this.BtnDragMap.Text = "Cancel";
			this.BtnDragMap.UseVisualStyleBackColor = true;
			this.BtnDragMap.Click += new System.EventHandler(this.BtnDragMap_Click);
			// 
			// BtnSetArea
			// 
			this.BtnSetArea.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.BtnSetArea.Location = new System.Drawing.Point(583, 176);
			this.BtnSetArea.Name = "BtnSetArea";
			this.BtnSetArea.Size = new System.Drawing.Size(59, 36);
			this.BtnSetArea.TabIndex = 55;
			this.BtnSetArea.Text = "Set Area";
			this.BtnSetArea.UseVisualStyleBackColor = true;
			this.BtnSetArea.Click += new System.EventHandler(this.BtnSetArea_Click);
			// 
			// btnSaveAndExit
			// 
			this.btnSaveAndExit.Font = new System.Drawing.Font("新細明體", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(136)));
			this.btnSaveAndExit.Location = new System.Drawing.Point(589, 218);
			this.btnSaveAndExit.Name = "btnSaveAndExit";
			this.btnSaveAndExit.Size = new System.Drawing.Size(109, 29);
			this.btnSaveAndExit.TabIndex = 54;
			this.btnSaveAndExit.Text = "Save and Exit";
			this.btnSaveAndExit.UseVisualStyleBackColor = true;
			this.btnSaveAndExit.Click += new System.EventHandler(this.btnSaveAndExit_Click);
			// 
			// groupBox_BottomRight_Point
			// 
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lat_Direction);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lng_Direction);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lat_Second);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lat_Minute);
			this.groupBox_BottomRight_Point.Controls.Add(this.label34);
			this.groupBox_BottomRight_Point.Controls.Add(this.label35);
			this.groupBox_BottomRight_Point.Controls.Add(this.label36);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lat_Degree);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lng_Second);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lng_Minute);
			this.groupBox_BottomRight_Point.Controls.Add(this.label37);
			this.groupBox_BottomRight_Point.Controls.Add(this.label38);
			this.groupBox_BottomRight_Point.Controls.Add(this.label39);
			this.groupBox_BottomRight_Point.Controls.Add(this.label40);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_TM2_Lng_Degree);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_Lng);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_Lat);
			this.groupBox_BottomRight_Point.Controls.Add(this.txtBox_Point_BR_Address);
			this.groupBox_BottomRight_Point.Controls.Add(this.label43);
			this.groupBox_BottomRight_Point.Controls.Add(this.label41);
			this.groupBox_BottomRight_Point.Controls.Add(this.label42);
			this.groupBox_BottomRight_Point.Controls.Add(this.label44);
			this.groupBox_BottomRight_Point.Location = new System.Drawing.Point(22, 218);
			this.groupBox_BottomRight_Point.Name = "groupBox_BottomRight_Point";
			this.groupBox_BottomRight_Point.Size = new System.Drawing.Size(554, 66);
			this.groupBox_BottomRight_Point.TabIndex = 4;
			this.groupBox_BottomRight_Point.TabStop = false;
			this.groupBox_BottomRight_Point.Text = "Bottom-Right Point";
			// 
			// txtBox_Point_BR_TM2_Lat_Direction
			// 
			this.txtBox_Point_BR_TM2_Lat_Direction.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lat_Direction.Location = new System.Drawing.Point(245, 40);
			this.txtBox_Point_BR_TM2_Lat_Direction.Name = "txtBox_Point_BR_TM2_Lat_Direction";
			this.txtBox_Point_BR_TM2_Lat_Direction.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lat_Direction.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Point_BR_TM2_Lat_Direction.TabIndex = 51;
			this.txtBox_Point_BR_TM2_Lat_Direction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_Point_BR_TM2_Lng_Direction
			// 
			this.txtBox_Point_BR_TM2_Lng_Direction.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lng_Direction.Location = new System.Drawing.Point(522, 40);
			this.txtBox_Point_BR_TM2_Lng_Direction.Name = "txtBox_Point_BR_TM2_Lng_Direction";
			this.txtBox_Point_BR_TM2_Lng_Direction.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lng_Direction.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Point_BR_TM2_Lng_Direction.TabIndex = 47;
			this.txtBox_Point_BR_TM2_Lng_Direction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_Point_BR_TM2_Lat_Second
			// 
			this.txtBox_Point_BR_TM2_Lat_Second.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lat_Second.Location = new System.Drawing.Point(179, 40);
			this.txtBox_Point_BR_TM2_Lat_Second.Name = "txtBox_Point_BR_TM2_Lat_Second";
			this.txtBox_Point_BR_TM2_Lat_Second.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lat_Second.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Point_BR_TM2_Lat_Second.TabIndex = 50;
			this.txtBox_Point_BR_TM2_Lat_Second.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_TM2_Lat_Minute
			// 
			this.txtBox_Point_BR_TM2_Lat_Minute.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lat_Minute.Location = new System.Drawing.Point(126, 40);
			this.txtBox_Point_BR_TM2_Lat_Minute.Name = "txtBox_Point_BR_TM2_Lat_Minute";
			this.txtBox_Point_BR_TM2_Lat_Minute.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lat_Minute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_BR_TM2_Lat_Minute.TabIndex = 49;
			this.txtBox_Point_BR_TM2_Lat_Minute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label34
			// 
			this.label34.AutoSize = true;
			this.label34.Location = new System.Drawing.Point(231, 40);
			this.label34.Name = "label34";
			this.label34.Size = new System.Drawing.Size(10, 12);
			this.label34.TabIndex = 34;
			this.label34.Text = "\"";
			// 
			// label35
			// 
			this.label35.AutoSize = true;
			this.label35.Location = new System.Drawing.Point(168, 40);
			this.label35.Name = "label35";
			this.label35.Size = new System.Drawing.Size(7, 12);
			this.label35.TabIndex = 33;
			this.label35.Text = "\'";
			// 
			// label36
			// 
			this.label36.AutoSize = true;
			this.label36.Location = new System.Drawing.Point(112, 40);
			this.label36.Name = "label36";
			this.label36.Size = new System.Drawing.Size(8, 12);
			this.label36.TabIndex = 31;
			this.label36.Text = "°";
			// 
			// txtBox_Point_BR_TM2_Lat_Degree
			// 
			this.txtBox_Point_BR_TM2_Lat_Degree.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lat_Degree.Location = new System.Drawing.Point(70, 40);
			this.txtBox_Point_BR_TM2_Lat_Degree.Name = "txtBox_Point_BR_TM2_Lat_Degree";
			this.txtBox_Point_BR_TM2_Lat_Degree.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lat_Degree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_BR_TM2_Lat_Degree.TabIndex = 48;
			this.txtBox_Point_BR_TM2_Lat_Degree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_TM2_Lng_Second
			// 
			this.txtBox_Point_BR_TM2_Lng_Second.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lng_Second.Location = new System.Drawing.Point(456, 40);
			this.txtBox_Point_BR_TM2_Lng_Second.Name = "txtBox_Point_BR_TM2_Lng_Second";
			this.txtBox_Point_BR_TM2_Lng_Second.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lng_Second.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Point_BR_TM2_Lng_Second.TabIndex = 46;
			this.txtBox_Point_BR_TM2_Lng_Second.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_TM2_Lng_Minute
			// 
			this.txtBox_Point_BR_TM2_Lng_Minute.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lng_Minute.Location = new System.Drawing.Point(403, 40);
			this.txtBox_Point_BR_TM2_Lng_Minute.Name = "txtBox_Point_BR_TM2_Lng_Minute";
			this.txtBox_Point_BR_TM2_Lng_Minute.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lng_Minute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_BR_TM2_Lng_Minute.TabIndex = 45;
			this.txtBox_Point_BR_TM2_Lng_Minute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label37
			// 
			this.label37.AutoSize = true;
			this.label37.Location = new System.Drawing.Point(508, 40);
			this.label37.Name = "label37";
			this.label37.Size = new System.Drawing.Size(10, 12);
			this.label37.TabIndex = 22;
			this.label37.Text = "\"";
			// 
			// label38
			// 
			this.label38.AutoSize = true;
			this.label38.Location = new System.Drawing.Point(445, 40);
			this.label38.Name = "label38";
			this.label38.Size = new System.Drawing.Size(7, 12);
			this.label38.TabIndex = 21;
			this.label38.Text = "\'";
			// 
			// label39
			// 
			this.label39.AutoSize = true;
			this.label39.Location = new System.Drawing.Point(389, 40);
			this.label39.Name = "label39";
			this.label39.Size = new System.Drawing.Size(8, 12);
			this.label39.TabIndex = 13;
			this.label39.Text = "°";
			// 
			// label40
			// 
			this.label40.AutoSize = true;
			this.label40.Location = new System.Drawing.Point(9, 43);
			this.label40.Name = "label40";
			this.label40.Size = new System.Drawing.Size(55, 12);
			this.label40.TabIndex = 17;
			this.label40.Text = "TM2_Lat :";
			// 
			// txtBox_Point_BR_TM2_Lng_Degree
			// 
			this.txtBox_Point_BR_TM2_Lng_Degree.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_BR_TM2_Lng_Degree.Location = new System.Drawing.Point(347, 40);
			this.txtBox_Point_BR_TM2_Lng_Degree.Name = "txtBox_Point_BR_TM2_Lng_Degree";
			this.txtBox_Point_BR_TM2_Lng_Degree.ReadOnly = true;
			this.txtBox_Point_BR_TM2_Lng_Degree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_BR_TM2_Lng_Degree.TabIndex = 44;
			this.txtBox_Point_BR_TM2_Lng_Degree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_Lng
			// 
			this.txtBox_Point_BR_Lng.Location = new System.Drawing.Point(458, 13);
			this.txtBox_Point_BR_Lng.Name = "txtBox_Point_BR_Lng";
			this.txtBox_Point_BR_Lng.ReadOnly = true;
			this.txtBox_Point_BR_Lng.Size = new System.Drawing.Size(89, 22);
			this.txtBox_Point_BR_Lng.TabIndex = 42;
			this.txtBox_Point_BR_Lng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_Lat
			// 
			this.txtBox_Point_BR_Lat.Location = new System.Drawing.Point(327, 12);
			this.txtBox_Point_BR_Lat.Name = "txtBox_Point_BR_Lat";
			this.txtBox_Point_BR_Lat.ReadOnly = true;
			this.txtBox_Point_BR_Lat.Size = new System.Drawing.Size(88, 22);
			this.txtBox_Point_BR_Lat.TabIndex = 43;
			this.txtBox_Point_BR_Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_BR_Address
			// 
			this.txtBox_Point_BR_Address.Location = new System.Drawing.Point(69, 13);
			this.txtBox_Point_BR_Address.Name = "txtBox_Point_BR_Address";
			this.txtBox_Point_BR_Address.ReadOnly = true;
			this.txtBox_Point_BR_Address.Size = new System.Drawing.Size(200, 22);
			this.txtBox_Point_BR_Address.TabIndex = 41;
			// 
			// label43
			// 
			this.label43.AutoSize = true;
			this.label43.Location = new System.Drawing.Point(423, 16);
			this.label43.Name = "label43";
			this.label43.Size = new System.Drawing.Size(30, 12);
			this.label43.TabIndex = 10;
			this.label43.Text = "Lng: ";
			// 
			// label41
			// 
			this.label41.AutoSize = true;
			this.label41.Location = new System.Drawing.Point(16, 16);
			this.label41.Name = "label41";
			this.label41.Size = new System.Drawing.Size(48, 12);
			this.label41.TabIndex = 12;
			this.label41.Text = "Address: ";
			// 
			// label42
			// 
			this.label42.AutoSize = true;
			this.label42.Location = new System.Drawing.Point(296, 15);
			this.label42.Name = "label42";
			this.label42.Size = new System.Drawing.Size(26, 12);
			this.label42.TabIndex = 11;
			this.label42.Text = "Lat: ";
			// 
			// label44
			// 
			this.label44.AutoSize = true;
			this.label44.Location = new System.Drawing.Point(286, 43);
			this.label44.Name = "label44";
			this.label44.Size = new System.Drawing.Size(56, 12);
			this.label44.TabIndex = 15;
			this.label44.Text = "TM2_Lng:";
			// 
			// groupBox_TopLeft_Point
			// 
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lat_Direction);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lng_Direction);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lat_Second);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lat_Minute);
			this.groupBox_TopLeft_Point.Controls.Add(this.label23);
			this.groupBox_TopLeft_Point.Controls.Add(this.label24);
			this.groupBox_TopLeft_Point.Controls.Add(this.label25);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lat_Degree);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lng_Second);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lng_Minute);
			this.groupBox_TopLeft_Point.Controls.Add(this.label26);
			this.groupBox_TopLeft_Point.Controls.Add(this.label27);
			this.groupBox_TopLeft_Point.Controls.Add(this.label28);
			this.groupBox_TopLeft_Point.Controls.Add(this.label29);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_TM2_Lng_Degree);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_Address);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_Lat);
			this.groupBox_TopLeft_Point.Controls.Add(this.label30);
			this.groupBox_TopLeft_Point.Controls.Add(this.txtBox_Point_TL_Lng);
			this.groupBox_TopLeft_Point.Controls.Add(this.label33);
			this.groupBox_TopLeft_Point.Controls.Add(this.label31);
			this.groupBox_TopLeft_Point.Controls.Add(this.label32);
			this.groupBox_TopLeft_Point.Location = new System.Drawing.Point(22, 142);
			this.groupBox_TopLeft_Point.Name = "groupBox_TopLeft_Point";
			this.groupBox_TopLeft_Point.Size = new System.Drawing.Size(554, 70);
			this.groupBox_TopLeft_Point.TabIndex = 3;
			this.groupBox_TopLeft_Point.TabStop = false;
			this.groupBox_TopLeft_Point.Text = "Top-Left Point";
			// 
			// txtBox_Point_TL_TM2_Lat_Direction
			// 
			this.txtBox_Point_TL_TM2_Lat_Direction.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lat_Direction.Location = new System.Drawing.Point(245, 41);
			this.txtBox_Point_TL_TM2_Lat_Direction.Name = "txtBox_Point_TL_TM2_Lat_Direction";
			this.txtBox_Point_TL_TM2_Lat_Direction.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lat_Direction.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Point_TL_TM2_Lat_Direction.TabIndex = 40;
			this.txtBox_Point_TL_TM2_Lat_Direction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_Point_TL_TM2_Lng_Direction
			// 
			this.txtBox_Point_TL_TM2_Lng_Direction.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lng_Direction.Location = new System.Drawing.Point(522, 41);
			this.txtBox_Point_TL_TM2_Lng_Direction.Name = "txtBox_Point_TL_TM2_Lng_Direction";
			this.txtBox_Point_TL_TM2_Lng_Direction.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lng_Direction.Size = new System.Drawing.Size(25, 22);
			this.txtBox_Point_TL_TM2_Lng_Direction.TabIndex = 36;
			this.txtBox_Point_TL_TM2_Lng_Direction.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			// 
			// txtBox_Point_TL_TM2_Lat_Second
			// 
			this.txtBox_Point_TL_TM2_Lat_Second.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lat_Second.Location = new System.Drawing.Point(179, 41);
			this.txtBox_Point_TL_TM2_Lat_Second.Name = "txtBox_Point_TL_TM2_Lat_Second";
			this.txtBox_Point_TL_TM2_Lat_Second.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lat_Second.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Point_TL_TM2_Lat_Second.TabIndex = 39;
			this.txtBox_Point_TL_TM2_Lat_Second.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_TL_TM2_Lat_Minute
			// 
			this.txtBox_Point_TL_TM2_Lat_Minute.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lat_Minute.Location = new System.Drawing.Point(126, 41);
			this.txtBox_Point_TL_TM2_Lat_Minute.Name = "txtBox_Point_TL_TM2_Lat_Minute";
			this.txtBox_Point_TL_TM2_Lat_Minute.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lat_Minute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_TL_TM2_Lat_Minute.TabIndex = 38;
			this.txtBox_Point_TL_TM2_Lat_Minute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label23
			// 
			this.label23.AutoSize = true;
			this.label23.Location = new System.Drawing.Point(231, 41);
			this.label23.Name = "label23";
			this.label23.Size = new System.Drawing.Size(10, 12);
			this.label23.TabIndex = 34;
			this.label23.Text = "\"";
			// 
			// label24
			// 
			this.label24.AutoSize = true;
			this.label24.Location = new System.Drawing.Point(168, 41);
			this.label24.Name = "label24";
			this.label24.Size = new System.Drawing.Size(7, 12);
			this.label24.TabIndex = 33;
			this.label24.Text = "\'";
			// 
			// label25
			// 
			this.label25.AutoSize = true;
			this.label25.Location = new System.Drawing.Point(112, 41);
			this.label25.Name = "label25";
			this.label25.Size = new System.Drawing.Size(8, 12);
			this.label25.TabIndex = 31;
			this.label25.Text = "°";
			// 
			// txtBox_Point_TL_TM2_Lat_Degree
			// 
			this.txtBox_Point_TL_TM2_Lat_Degree.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lat_Degree.Location = new System.Drawing.Point(70, 41);
			this.txtBox_Point_TL_TM2_Lat_Degree.Name = "txtBox_Point_TL_TM2_Lat_Degree";
			this.txtBox_Point_TL_TM2_Lat_Degree.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lat_Degree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_TL_TM2_Lat_Degree.TabIndex = 37;
			this.txtBox_Point_TL_TM2_Lat_Degree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_TL_TM2_Lng_Second
			// 
			this.txtBox_Point_TL_TM2_Lng_Second.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lng_Second.Location = new System.Drawing.Point(456, 41);
			this.txtBox_Point_TL_TM2_Lng_Second.Name = "txtBox_Point_TL_TM2_Lng_Second";
			this.txtBox_Point_TL_TM2_Lng_Second.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lng_Second.Size = new System.Drawing.Size(50, 22);
			this.txtBox_Point_TL_TM2_Lng_Second.TabIndex = 35;
			this.txtBox_Point_TL_TM2_Lng_Second.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_TL_TM2_Lng_Minute
			// 
			this.txtBox_Point_TL_TM2_Lng_Minute.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lng_Minute.Location = new System.Drawing.Point(403, 41);
			this.txtBox_Point_TL_TM2_Lng_Minute.Name = "txtBox_Point_TL_TM2_Lng_Minute";
			this.txtBox_Point_TL_TM2_Lng_Minute.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lng_Minute.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_TL_TM2_Lng_Minute.TabIndex = 34;
			this.txtBox_Point_TL_TM2_Lng_Minute.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label26
			// 
			this.label26.AutoSize = true;
			this.label26.Location = new System.Drawing.Point(508, 41);
			this.label26.Name = "label26";
			this.label26.Size = new System.Drawing.Size(10, 12);
			this.label26.TabIndex = 22;
			this.label26.Text = "\"";
			// 
			// label27
			// 
			this.label27.AutoSize = true;
			this.label27.Location = new System.Drawing.Point(445, 41);
			this.label27.Name = "label27";
			this.label27.Size = new System.Drawing.Size(7, 12);
			this.label27.TabIndex = 21;
			this.label27.Text = "\'";
			// 
			// label28
			// 
			this.label28.AutoSize = true;
			this.label28.Location = new System.Drawing.Point(389, 41);
			this.label28.Name = "label28";
			this.label28.Size = new System.Drawing.Size(8, 12);
			this.label28.TabIndex = 13;
			this.label28.Text = "°";
			// 
			// label29
			// 
			this.label29.AutoSize = true;
			this.label29.Location = new System.Drawing.Point(9, 44);
			this.label29.Name = "label29";
			this.label29.Size = new System.Drawing.Size(55, 12);
			this.label29.TabIndex = 17;
			this.label29.Text = "TM2_Lat :";
			// 
			// txtBox_Point_TL_TM2_Lng_Degree
			// 
			this.txtBox_Point_TL_TM2_Lng_Degree.BackColor = System.Drawing.Color.White;
			this.txtBox_Point_TL_TM2_Lng_Degree.Location = new System.Drawing.Point(347, 41);
			this.txtBox_Point_TL_TM2_Lng_Degree.Name = "txtBox_Point_TL_TM2_Lng_Degree";
			this.txtBox_Point_TL_TM2_Lng_Degree.ReadOnly = true;
			this.txtBox_Point_TL_TM2_Lng_Degree.Size = new System.Drawing.Size(40, 22);
			this.txtBox_Point_TL_TM2_Lng_Degree.TabIndex = 33;
			this.txtBox_Point_TL_TM2_Lng_Degree.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// txtBox_Point_TL_Address
			// 
			this.txtBox_Point_TL_Address.Location = new System.Drawing.Point(69, 14);
			this.txtBox_Point_TL_Address.Name = "txtBox_Point_TL_Address";
			this.txtBox_Point_TL_Address.ReadOnly = true;
			this.txtBox_Point_TL_Address.Size = new System.Drawing.Size(200, 22);
			this.txtBox_Point_TL_Address.TabIndex = 30;
			// 
			// txtBox_Point_TL_Lat
			// 
			this.txtBox_Point_TL_Lat.Location = new System.Drawing.Point(327, 13);
			this.txtBox_Point_TL_Lat.Name = "txtBox_Point_TL_Lat";
			this.txtBox_Point_TL_Lat.ReadOnly = true;
			this.txtBox_Point_TL_Lat.Size = new System.Drawing.Size(88, 22);
			this.txtBox_Point_TL_Lat.TabIndex = 32;
			this.txtBox_Point_TL_Lat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label30
			// 
			this.label30.AutoSize = true;
			this.label30.Location = new System.Drawing.Point(16, 17);
			this.label30.Name = "label30";
			this.label30.Size = new System.Drawing.Size(48, 12);
			this.label30.TabIndex = 12;
			this.label30.Text = "Address: ";
			// 
			// txtBox_Point_TL_Lng
			// 
			this.txtBox_Point_TL_Lng.Location = new System.Drawing.Point(458, 13);
			this.txtBox_Point_TL_Lng.Name = "txtBox_Point_TL_Lng";
			this.txtBox_Point_TL_Lng.ReadOnly = true;
			this.txtBox_Point_TL_Lng.Size = new System.Drawing.Size(89, 22);
			this.txtBox_Point_TL_Lng.TabIndex = 31;
			this.txtBox_Point_TL_Lng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			// 
			// label33
			// 
			this.label33.AutoSize = true;
			this.label33.Location = new System.Drawing.Point(286, 44);
			this.label33.Name = "label33";
			this.label33.Size = new System.Drawing.Size(56, 12);
			this.label33.TabIndex = 15;
			this.label33.Text = "TM2_Lng:";
			// 
			// label31
			// 
			this.label31.AutoSize = true;
			this.label31.Location = new System.Drawing.Point(295, 17);
			this.label31.Name = "label31";
			this.label31.Size = new System.Drawing.Size(26, 12);
			this.label31.TabIndex = 11;
			this.label31.Text = "Lat: ";
			// 
			// label32
			// 
			this.label32.AutoSize = true;
			this.label32.Location = new System.Drawing.Point(422, 16);
			this.label32.Name = "label32";
			this.label32.Size = new System.Drawing.Size(30, 12);
			this.label32.TabIndex = 10;
			this.label32.Text = "Lng: ";
			// 
			// timer1
			// 
			this.timer1.Interval = 1200;
			this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
			// 
			// Form1
			// 
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(732, 716);
			this.Controls.Add(this.splitContainer1);
			this.Name = "Form1";
			this.ShowIcon = false;
			this.Text = "GPS Location";
			this.Load += new System.EventHandler(this.Form1_Load);
			this.groupBox_Information.ResumeLayout(false);
			this.groupBox_Information.PerformLayout();
			this.groupBox_Query.ResumeLayout(false);
			this.groupBox_Query.PerformLayout();
			this.splitContainer1.Panel1.ResumeLayout(false);
			this.splitContainer1.Panel2.ResumeLayout(false);
			this.splitContainer1.Panel2.PerformLayout();
			this.splitContainer1.ResumeLayout(false);
			this.groupBox_BottomRight_Point.ResumeLayout(false);
			this.groupBox_BottomRight_Point.PerformLayout();
			this.groupBox_TopLeft_Point.ResumeLayout(false);
			this.groupBox_TopLeft_Point.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// The application's main entry point.
		/// </summary>
		[STAThread]
		static void Main() 
		{
			// Main carries [STAThread] because the WebBrowser control is a COM control and needs a
			// single-threaded apartment.
			Application.Run(new Form1());
		}

		private void Form1_Load(object sender, System.EventArgs e)
		{
			// Removing any earlier TEMP_GPS.txt at start-up means the file exists after this run
			// only if Save and Exit wrote it.
			if(File.Exists(Application.StartupPath + "\\TEMP_GPS.txt"))
				File.Delete(Application.StartupPath + "\\TEMP_GPS.txt");
			// Navigate returns before the page has loaded, so the handlers go on its document
			// once it has.
			webBrowser1.DocumentCompleted += delegate
			{
				// The handler runs for every completed document, so each newly loaded page gets
				// its own Click and MouseMove subscriptions.
				webBrowser1.Document.Click += new HtmlElementEventHandler(Document_Click);
				webBrowser1.Document.MouseMove += new HtmlElementEventHandler(Document_MouseMove);
			};
			// The page is loaded from the application's startup folder. Every InvokeScript and
			// element name used in this form must exist in that page.
			webBrowser1.Navigate(Application.StartupPath  + "\\GPSBrowser.htm");
			bFormInitialized = true;
			RecArgs = Environment.GetCommandLineArgs();
			// Any argument at all switches to preset-area mode. SetRetangle then expects at least
			// four more arguments.
			if(RecArgs.Length > 1)
			{
				SetRetangle();
			}
		}
		/// <summary>
		/// Copies the four DMS arguments into the corner boxes, converts each one to signed decimal
		/// degrees, and starts timer1 so that timer1_Tick can draw the rectangle later. The form is
		/// kept fully transparent until then. A missing argument or a non-numeric field throws, is
		/// reported in a message box, and makes the form visible again without starting the timer.
		/// </summary>
		private void SetRetangle()
		{
			try
			{
				this.Opacity = 0;
				
				// Arguments come latitude first: RecArgs[1] and RecArgs[3] are latitudes,
				// RecArgs[2] and RecArgs[4] are longitudes. Each splits on ';' into degree,
				// minute, second and direction.
				string []Point_TL_TM2_Lng = RecArgs[2].Split(';');
				string []Point_TL_TM2_Lat = RecArgs[1].Split(';');
				string []Point_BR_TM2_Lng = RecArgs[4].Split(';');
				string []Point_BR_TM2_Lat = RecArgs[3].Split(';');
				txtBox_Point_TL_TM2_Lng_Degree.Text = Point_TL_TM2_Lng[0];
				txtBox_Point_TL_TM2_Lng_Minute.Text = Point_TL_TM2_Lng[1];
				txtBox_Point_TL_TM2_Lng_Second.Text = Point_TL_TM2_Lng[2];
				txtBox_Point_TL_TM2_Lng_Direction.Text = Point_TL_TM2_Lng[3];

				txtBox_Point_TL_TM2_Lat_Degree.Text = Point_TL_TM2_Lat[0];
				txtBox_Point_TL_TM2_Lat_Minute.Text = Point_TL_TM2_Lat[1];
				txtBox_Point_TL_TM2_Lat_Second.Text = Point_TL_TM2_Lat[2];
				txtBox_Point_TL_TM2_Lat_Direction.Text = Point_TL_TM2_Lat[3];

				txtBox_Point_BR_TM2_Lng_Degree.Text = Point_BR_TM2_Lng[0];
				txtBox_Point_BR_TM2_Lng_Minute.Text = Point_BR_TM2_Lng[1];
				txtBox_Point_BR_TM2_Lng_Second.Text = Point_BR_TM2_Lng[2];
				txtBox_Point_BR_TM2_Lng_Direction.Text = Point_BR_TM2_Lng[3];

				txtBox_Point_BR_TM2_Lat_Degree.Text = Point_BR_TM2_Lat[0];
				txtBox_Point_BR_TM2_Lat_Minute.Text = Point_BR_TM2_Lat[1];
				txtBox_Point_BR_TM2_Lat_Second.Text = Point_BR_TM2_Lat[2];
				txtBox_Point_BR_TM2_Lat_Direction.Text = Point_BR_TM2_Lat[3];

				

				// DMS to decimal as ((s/60 + m)/60 + d), rounded to 6 places. For example,
				// "25;30;36;N" gives (36/60 + 30)/60 + 25 = (0.6 + 30)/60 + 25 = 25.51.
				txtBox_Point_TL_Lng.Text = Convert.ToString(Math.Round(((Convert.ToDouble(Point_TL_TM2_Lng[2])/60+Convert.ToDouble(Point_TL_TM2_Lng[1]))/60+Convert.ToDouble(Point_TL_TM2_Lng[0])),6));
				txtBox_Point_TL_Lat.Text = Convert.ToString(Math.Round(((Convert.ToDouble(Point_TL_TM2_Lat[2])/60+Convert.ToDouble(Point_TL_TM2_Lat[1]))/60+Convert.ToDouble(Point_TL_TM2_Lat[0])),6));
				txtBox_Point_BR_Lng.Text = Convert.ToString(Math.Round(((Convert.ToDouble(Point_BR_TM2_Lng[2])/60+Convert.ToDouble(Point_BR_TM2_Lng[1]))/60+Convert.ToDouble(Point_BR_TM2_Lng[0])),6));
				txtBox_Point_BR_Lat.Text = Convert.ToString(Math.Round(((Convert.ToDouble(Point_BR_TM2_Lat[2])/60+Convert.ToDouble(Point_BR_TM2_Lat[1]))/60+Convert.ToDouble(Point_BR_TM2_Lat[0])),6));
				// The direction letter sets the sign afterwards by prefixing "-" to the text. Only
				// exact uppercase "W" and "S" count here.
				if(Point_TL_TM2_Lng[3] == "W")
					txtBox_Point_TL_Lng.Text = "-" + txtBox_Point_TL_Lng.Text;
				if(Point_BR_TM2_Lng[3] == "W")
					txtBox_Point_BR_Lng.Text = "-" + txtBox_Point_BR_Lng.Text;
				if(Point_TL_TM2_Lat[3] == "S")
					txtBox_Point_TL_Lat.Text = "-" + txtBox_Point_TL_Lat.Text;
				if(Point_BR_TM2_Lat[3] == "S")
					txtBox_Point_BR_Lat.Text = "-" + txtBox_Point_BR_Lat.Text;
				// timer1 has a 1200 ms interval. Its tick writes into webBrowser1.Document, which
				// Navigate loads asynchronously.
				timer1.Start();
			}
			catch(Exception err)
			{
				MessageBox.Show(err.Message);
				this.Opacity = 100;
			}

			
		}

		/// <summary>
		/// Puts the query text into the page's "address" input, runs the page's address search
		/// through its button's onclick, and then fetches coordinates for the same text from the
		/// geocoding service to fill the Information boxes.
		/// </summary>
		private void btnAddressSearch_Click(object sender, System.EventArgs e)
		{
			

			bool bActionFlag = false;
			HtmlDocument doc = webBrowser1.Document;
			HtmlElement stbutton = null;
			// Walks every element in document order and stops at the first INPUT named
			// SearchAddressBtn, so only inputs placed before that button are filled.
			for(int i=0;i<doc.All.Count;i++)
			{
				if (!bActionFlag)
				{
					if(doc.All[i].TagName.ToUpper().Equals("INPUT"))
					{
						switch(doc.All[i].Name)
						{
							case "address":
								doc.All[i].InnerText=txtBox_QueryAddress.Text;
								break;
							case "SearchAddressBtn":
								stbutton = doc.All[i];
								bActionFlag = true;
								break;
							default:
								break;
						}
					}
				}
				else
					break;
			}
			// InvokeMember("onclick") runs the page script bound to the button as if it had been
			// clicked.
			stbutton.InvokeMember("onclick");
			txtBox_ResultAddress.Text = txtBox_QueryAddress.Text;
			FuntionWebClient_AddressSearch(txtBox_QueryAddress.Text);	
		}
		/// <summary>
		/// Asks the maps.google.com geocoding endpoint for CSV output and reads back the
		/// comma-separated fields, taking index 2 as latitude and index 3 as longitude. Empty input
		/// returns at once. Any failure, whether network, short response or conversion, is caught
		/// and shown as a single input error message.
		/// </summary>
		private void FuntionWebClient_AddressSearch(string input)
		{
			try
			{
				if(input =="" || input == null)
					return;

				string output = "csv";
				string key = "YOUR_MAPS_API_KEY";

				// The address is percent-escaped with Uri.EscapeDataString so that spaces, commas
				// and non-ASCII text survive in the query string.
				string tempUrl = string.Format("http://maps.google.com/maps/geo?q={0}&output={1}&key={2}",Uri.EscapeDataString(input),output,key);

				//源网页
				WebClient wc = new WebClient();
				wc.Headers.Add("Accept","*/*");
				wc.Headers.Add("Accept-Language","zh-TW");
				wc.Headers.Add("User-Agent","Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; SV1; Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; SV1) ; .NET CLR 2.0.50727; .NET CLR 1.1.4322; .NET CLR 3.0.04506.30; .NET CLR 3.0.04506.648; .NET CLR 3.5.21022;)");
				Stream source = wc.OpenRead(tempUrl);
				// The reply is decoded as UTF-8, and the reader is closed before the WebClient is
				// disposed.
				StreamReader sourceReader = new StreamReader(source,Encoding.UTF8);
				string sourceCode = sourceReader.ReadToEnd();
				sourceReader.Close();
				wc.Dispose();
				string[] sourceCodes = sourceCode.Split(',');
				txtBox_ResultLng.Text = sourceCodes[3];
				txtBox_ResultLat.Text = sourceCodes[2];

				// The DMS boxes are derived from the two decimal boxes just set, so they must be
				// filled first.
				ConvertDecimalDegreesToDegreesMinutesSeconds();
			}
			catch(Exception)
			{
				MessageBox.Show("Input string error! Please check again.");
			}
		}

		/// <summary>
		/// Checks that both query boxes parse as doubles, clearing both on failure, then fills the
		/// page's location inputs, runs its location search and reverse-geocodes the point.
		/// </summary>
		private void btnLocationSearch_Click(object sender, System.EventArgs e)
		{
			try
			{
				Convert.ToDouble(txtBox_QueryLng.Text);
				Convert.ToDouble(txtBox_QueryLat.Text);
			}
			catch
			{
				MessageBox.Show("INPUT ERROR. Please check again","ERROR!");
				txtBox_QueryLng.Text = "";
				txtBox_QueryLat.Text = "";
				return;
			}
			
			bool bActionFlag = false;
			HtmlDocument doc = webBrowser1.Document;
			HtmlElement stbutton = null;
			for(int i=0;i<doc.All.Count;i++)
			{
				if (!bActionFlag)
				{
					if(doc.All[i].TagName.ToUpper().Equals("INPUT"))
					{
						switch(doc.All[i].Name)
						{
							case "location_Lng":
								doc.All[i].InnerText=txtBox_QueryLng.Text;
								break;
							case "location_Lat":
								doc.All[i].InnerText=txtBox_QueryLat.Text;
								break;
							case "SearchLocationBtn":
								stbutton = doc.All[i];
								bActionFlag = true;
								break;
							default:
								break;
						}
					}
				}
				else
					break;
			}
			stbutton.InvokeMember("onclick");
			txtBox_ResultLng.Text = txtBox_QueryLng.Text;
			txtBox_ResultLat.Text = txtBox_QueryLat.Text;
			// The lookup string is latitude first, "lat,lng", which is the reverse of the order of
			// the boxes on screen.
			FuntionWebClient_LocationSearch(txtBox_QueryLat.Text + "," +txtBox_QueryLng.Text);
		}

		/// <summary>
		/// Converts the DMS query fields to signed decimal degrees and then follows the same path
		/// as the location search. Non-numeric fields clear all six number boxes, and a direction
		/// other than E/W or N/S (case-insensitive) clears the two direction boxes.
		/// </summary>
		private void btnTM2Search_Click(object sender, System.EventArgs e)
		{
			try
			{
				Convert.ToDouble(txtBox_Query_TM2_LngDegree.Text);
				Convert.ToDouble(txtBox_Query_TM2_LngMinute.Text);
				Convert.ToDouble(txtBox_Query_TM2_LngSecond.Text);
				Convert.ToDouble(txtBox_Query_TM2_LatDegree.Text);
				Convert.ToDouble(txtBox_Query_TM2_LatMinute.Text);
				Convert.ToDouble(txtBox_Query_TM2_LatSecond.Text);
			}
			catch
			{
				MessageBox.Show("INPUT ERROR. Please check again","ERROR!");
				txtBox_Query_TM2_LngDegree.Text = "";
				txtBox_Query_TM2_LngMinute.Text = "";
				txtBox_Query_TM2_LngSecond.Text = "";
				txtBox_Query_TM2_LatDegree.Text = "";
				txtBox_Query_TM2_LatMinute.Text = "";
				txtBox_Query_TM2_LatSecond.Text = "";
				return;
			}
			
			if((txtBox_Query_TM2_LngDirection.Text.ToUpper() == "E" || txtBox_Query_TM2_LngDirection.Text.ToUpper() == "W") && (txtBox_Query_TM2_LatDirection.Text.ToUpper() == "S" || txtBox_Query_TM2_LatDirection.Text.ToUpper() == "N"))
			{

				double LngData = 0;
				double LatData = 0;
				// Built inside-out from seconds. For example, 121°30'36" E gives 36/60 = 0.6, then
				// (30 + 0.6)/60 = 0.51, then 121 + 0.51 = 121.51, and W would make it -121.51.
				LngData = Convert.ToDouble(txtBox_Query_TM2_LngSecond.Text)/60;
				LngData = (Convert.ToDouble(txtBox_Query_TM2_LngMinute.Text)+LngData)/60;
				LngData = Convert.ToDouble(txtBox_Query_TM2_LngDegree.Text)+LngData;
				if(txtBox_Query_TM2_LngDirection.Text.ToUpper()=="W")
				{
					LngData = LngData*(-1);
				}
				LatData = Convert.ToDouble(txtBox_Query_TM2_LatSecond.Text)/60;
				LatData = (Convert.ToDouble(txtBox_Query_TM2_LatMinute.Text)+LatData)/60;
				LatData = Convert.ToDouble(txtBox_Query_TM2_LatDegree.Text)+LatData;
				if(txtBox_Query_TM2_LatDirection.Text.ToUpper()=="S")
				{
					LatData = LatData*(-1);
				}
			

				bool bActionFlag = false;
				HtmlDocument doc = webBrowser1.Document;
				HtmlElement stbutton = null;
				// Same scan as the location search: it fills location_Lng and location_Lat and
				// stops at SearchLocationBtn.
				for(int i=0;i<doc.All.Count;i++)
				{
					if (!bActionFlag)
					{
						if(doc.All[i].TagName.ToUpper().Equals("INPUT"))
						{
							switch(doc.All[i].Name)
							{
								case "location_Lng":
									doc.All[i].InnerText=LngData.ToString();
									break;
								case "location_Lat":
									doc.All[i].InnerText=LatData.ToString();
									break;
								case "SearchLocationBtn":
									stbutton = doc.All[i];
									bActionFlag = true;
									break;
								default:
									break;
							}
						}
					}
					else
						break;
				}
				stbutton.InvokeMember("onclick");
				txtBox_ResultLng.Text = LngData.ToString();
				txtBox_ResultLat.Text = LatData.ToString();
				FuntionWebClient_LocationSearch(LatData.ToString() + "," +LngData.ToString());
			}
			else
			{
				MessageBox.Show("INPUT ERROR. Please check again","ERROR!");
				txtBox_Query_TM2_LngDirection.Text = "";
				txtBox_Query_TM2_LatDirection.Text = "";
				return;
			}
		}

		/// <summary>
		/// Reverse-geocodes a "lat,lng" string with the same endpoint and headers as the address
		/// lookup, then rebuilds the DMS boxes. This method has no try/catch, so network or read
		/// exceptions reach the calling handler. Empty input returns before any request.
		/// </summary>
		private void FuntionWebClient_LocationSearch(string input)
		{
			if(input =="" || input == null)
				return;

			string output = "csv";
			string key = "YOUR_MAPS_API_KEY";

			// The input is placed in the URL unescaped, which leaves the comma between the two
			// numbers as it is.
			string tempUrl = string.Format("http://maps.google.com/maps/geo?q={0}&output={1}&key={2}",input,output,key);

			//源网页
			WebClient wc = new WebClient();
			wc.Headers.Add("Accept","*/*");
			wc.Headers.Add("Accept-Language","zh-TW");
			wc.Headers.Add("User-Agent","Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; SV1; Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; SV1) ; .NET CLR 2.0.50727; .NET CLR 1.1.4322; .NET CLR 3.0.04506.30; .NET CLR 3.0.04506.648; .NET CLR 3.5.21022;)");
			Stream source = wc.OpenRead(tempUrl);
			StreamReader sourceReader = new StreamReader(source,Encoding.UTF8);
			string sourceCode = sourceReader.ReadToEnd();
			sourceReader.Close();
			wc.Dispose();
			string[] sourceCodes = sourceCode.Split(',');
			txtBox_ResultAddress.Text = "";
			// Every field from index 2 onward is appended without separators, so commas inside the
			// returned address are dropped when it is joined into txtBox_ResultAddress.
			for(int i=2;i<sourceCodes.Length;i++)
			{
				txtBox_ResultAddress.Text += sourceCodes[i];
			}
			
			ConvertDecimalDegreesToDegreesMinutesSeconds();
		}

		/// <summary>
		/// Splits txtBox_ResultLng and txtBox_ResultLat into degree, minute, second and direction
		/// boxes. It works on absolute values and sets the letter from the sign. Seconds are
		/// rounded to 4 places. Text that does not parse is reported in a message box and leaves
		/// the DMS boxes partly updated.
		/// </summary>
		private void ConvertDecimalDegreesToDegreesMinutesSeconds()
		{
			try
			{
				double fvalue;
				double sGPS_Lng = Convert.ToDouble(txtBox_ResultLng.Text);
				double sGPS_Lat = Convert.ToDouble(txtBox_ResultLat.Text);
				double GPS_Lng = Math.Abs(sGPS_Lng);
				double GPS_Lat = Math.Abs(sGPS_Lat);
				// The test is strictly greater than zero, so exactly 0 gives W and S here, while
				// ResultConvert gives E and N for 0.
				if(Convert.ToDouble(txtBox_ResultLng.Text) > 0)
					txtBox_TM2_LngDirection.Text = "E";
				else
					txtBox_TM2_LngDirection.Text = "W";
				if(Convert.ToDouble(txtBox_ResultLat.Text) > 0)
					txtBox_TM2_LatDirection.Text = "N";
				else
					txtBox_TM2_LatDirection.Text = "S";
				txtBox_TM2_LngDegree.Text = Math.Floor(GPS_Lng).ToString();
				txtBox_TM2_LatDegree.Text = Math.Floor(GPS_Lat).ToString();
				// Minutes are the floor of the fractional degrees times 60. For example,
				// 51.4230556 gives degree 51 and minutes floor(0.4230556 × 60 = 25.383336) = 25.
				txtBox_TM2_LngMinute.Text = Math.Floor((GPS_Lng-Convert.ToInt16(txtBox_TM2_LngDegree.Text))*60).ToString();
				txtBox_TM2_LatMinute.Text = Math.Floor((GPS_Lat-Convert.ToInt16(txtBox_TM2_LatDegree.Text))*60).ToString();

				// Seconds are the remaining fraction of a minute times 60. Continuing the example,
				// (25.383336 - 25) × 60 = 23.00016, which rounds to 23.0002.
				fvalue = (((GPS_Lng-Convert.ToInt16(txtBox_TM2_LngDegree.Text))*60-Convert.ToInt16(txtBox_TM2_LngMinute.Text))*60);
					txtBox_TM2_LngSecond.Text = Convert.ToString(Math.Round(fvalue,4));

				fvalue = (((GPS_Lat-Convert.ToInt16(txtBox_TM2_LatDegree.Text))*60-Convert.ToInt16(txtBox_TM2_LatMinute.Text))*60);
				txtBox_TM2_LatSecond.Text = Convert.ToString(Math.Round(fvalue,4));
			}
			catch(Exception er)
			{
				MessageBox.Show(er.Message+"\r\nInput string error! Please check again.");
			}
		}

		/// <summary>
		/// Enters set-area mode: it clears the drawn line, disables map dragging in the page,
		/// resets the corner counter, and empties both corner groups so that the next two page
		/// clicks set new corners.
		/// </summary>
		private void BtnSetArea_Click(object sender, System.EventArgs e)
		{
			this.webBrowser1.Document.InvokeScript("RemovePolyLine");
			bDragMapMode = false;
			SetAreaState = 0;
			PolyLineCount = 3;
			this.webBrowser1.Document.InvokeScript("DisableDrag");

			txtBox_Point_TL_Address.Text = "";
			txtBox_Point_TL_Lng.Text = "";
			txtBox_Point_TL_Lat.Text = "";
			txtBox_Point_TL_TM2_Lng_Degree.Text = "";
			txtBox_Point_TL_TM2_Lng_Minute.Text = "";
			txtBox_Point_TL_TM2_Lng_Second.Text = "";
			txtBox_Point_TL_TM2_Lng_Direction.Text = "";

			txtBox_Point_TL_TM2_Lat_Degree.Text = "";
			txtBox_Point_TL_TM2_Lat_Minute.Text = "";
			txtBox_Point_TL_TM2_Lat_Second.Text = "";
			txtBox_Point_TL_TM2_Lat_Direction.Text = "";

			txtBox_Point_BR_Address.Text = "";
			txtBox_Point_BR_Lng.Text = "";
			txtBox_Point_BR_Lat.Text = "";
			txtBox_Point_BR_TM2_Lng_Degree.Text = "";
			txtBox_Point_BR_TM2_Lng_Minute.Text = "";
			txtBox_Point_BR_TM2_Lng_Second.Text = "";
			txtBox_Point_BR_TM2_Lng_Direction.Text = "";

			txtBox_Point_BR_TM2_Lat_Degree.Text = "";
			txtBox_Point_BR_TM2_Lat_Minute.Text = "";
			txtBox_Point_BR_TM2_Lat_Second.Text = "";
			txtBox_Point_BR_TM2_Lat_Direction.Text = "";
		}

		/// <summary>
		/// Cancels area picking: it clears the drawn line, re-enables dragging, returns to plain
		/// click mode, and empties both corner groups just as BtnSetArea_Click does.
		/// </summary>
		private void BtnDragMap_Click(object sender, System.EventArgs e)
		{
			this.webBrowser1.Document.InvokeScript("RemovePolyLine");
			bDragMapMode = true;
			SetAreaState = 0;
			PolyLineCount = 3;
			this.webBrowser1.Document.InvokeScript("EnableDrag");

			txtBox_Point_TL_Address.Text = "";
			txtBox_Point_TL_Lng.Text = "";
			txtBox_Point_TL_Lat.Text = "";
			txtBox_Point_TL_TM2_Lng_Degree.Text = "";
			txtBox_Point_TL_TM2_Lng_Minute.Text = "";
			txtBox_Point_TL_TM2_Lng_Second.Text = "";
			txtBox_Point_TL_TM2_Lng_Direction.Text = "";

			txtBox_Point_TL_TM2_Lat_Degree.Text = "";
			txtBox_Point_TL_TM2_Lat_Minute.Text = "";
			txtBox_Point_TL_TM2_Lat_Second.Text = "";
			txtBox_Point_TL_TM2_Lat_Direction.Text = "";

			txtBox_Point_BR_Address.Text = "";
			txtBox_Point_BR_Lng.Text = "";
			txtBox_Point_BR_Lat.Text = "";
			txtBox_Point_BR_TM2_Lng_Degree.Text = "";
			txtBox_Point_BR_TM2_Lng_Minute.Text = "";
			txtBox_Point_BR_TM2_Lng_Second.Text = "";
			txtBox_Point_BR_TM2_Lng_Direction.Text = "";

			txtBox_Point_BR_TM2_Lat_Degree.Text = "";
			txtBox_Point_BR_TM2_Lat_Minute.Text = "";
			txtBox_Point_BR_TM2_Lat_Second.Text = "";
			txtBox_Point_BR_TM2_Lat_Direction.Text = "";
		}

		/// <summary>
		/// Runs on every click in the page. It reads the page's clicked location from the
		/// location_Lng and location_Lat inputs and shows its address and DMS. In set-area mode it
		/// also reads point_1 or point_2, depending on SetAreaState, and copies the refreshed
		/// Information boxes into the matching corner group.
		/// </summary>
		private void Document_Click(object sender, HtmlElementEventArgs e)
		{
			// Values are taken from the element's OuterHtml rather than an attribute: the markup
			// is split on spaces and the text after '=' in a token starting with "value" is kept,
			// including any quotes. If several tokens match, the last one wins.
			Timer_Item = webBrowser1.Document.GetElementById("location_Lng").OuterHtml.Split(' ');


			foreach(string Item in Timer_Item)
			{
				Timer_SubStr = Item.Split('=');
				if(Timer_SubStr[0]=="value")
				{
					Timer_Lng = Timer_SubStr[1];
				}  
			}
			Timer_Item = webBrowser1.Document.GetElementById("location_Lat").OuterHtml.Split(' ');
			foreach(string Item in Timer_Item)
			{
				Timer_SubStr = Item.Split('=');
				if(Timer_SubStr[0]=="value")
				{
					Timer_Lat = Timer_SubStr[1];
				}  
			}

			txtBox_ResultLng.Text = Timer_Lng;
			txtBox_ResultLat.Text = Timer_Lat;
			// The reverse lookup fills the address and DMS boxes that the corner copy below reads,
			// so it must run before the copy.
			FuntionWebClient_LocationSearch(Timer_Lat + "," +Timer_Lng);
			if(!bDragMapMode)
			{
				if(SetAreaState == 0)
				{
					Timer_Item = webBrowser1.Document.GetElementById("point_1_Lng").OuterHtml.Split(' ');
					foreach(string Item in Timer_Item)
					{
						Timer_SubStr = Item.Split('=');
						if(Timer_SubStr[0]=="value")
						{
							Timer_Lng = Timer_SubStr[1];
						}  
					}
					Timer_Item = webBrowser1.Document.GetElementById("point_1_Lat").OuterHtml.Split(' ');
					foreach(string Item in Timer_Item)
					{
						Timer_SubStr = Item.Split('=');
						if(Timer_SubStr[0]=="value")
						{
							Timer_Lat = Timer_SubStr[1];
						}  
					}
					txtBox_ResultLng.Text = Timer_Lng;
					txtBox_ResultLat.Text = Timer_Lat;
					FuntionWebClient_LocationSearch(Timer_Lat + "," +Timer_Lng);

					// The top-left group is a copy of the Information boxes as they stand after
					// the point_1 lookup.
					txtBox_Point_TL_Address.Text = txtBox_ResultAddress.Text;
					txtBox_Point_TL_Lng.Text = txtBox_ResultLng.Text;
					txtBox_Point_TL_Lat.Text = txtBox_ResultLat.Text;
					txtBox_Point_TL_TM2_Lng_Degree.Text = txtBox_TM2_LngDegree.Text;
					txtBox_Point_TL_TM2_Lng_Minute.Text = txtBox_TM2_LngMinute.Text;
					txtBox_Point_TL_TM2_Lng_Second.Text = txtBox_TM2_LngSecond.Text;
					txtBox_Point_TL_TM2_Lng_Direction.Text = txtBox_TM2_LngDirection.Text;
					txtBox_Point_TL_TM2_Lat_Degree.Text = txtBox_TM2_LatDegree.Text;
					txtBox_Point_TL_TM2_Lat_Minute.Text = txtBox_TM2_LatMinute.Text;
					txtBox_Point_TL_TM2_Lat_Second.Text = txtBox_TM2_LatSecond.Text;
					txtBox_Point_TL_TM2_Lat_Direction.Text = txtBox_TM2_LatDirection.Text;
					// Moves to 1, so the next click fills the bottom-right corner instead.
					SetAreaState++;
				}
				else
				{
					Timer_Item = webBrowser1.Document.GetElementById("point_2_Lng").OuterHtml.Split(' ');
					foreach(string Item in Timer_Item)
					{
						Timer_SubStr = Item.Split('=');
						if(Timer_SubStr[0]=="value")
						{
							Timer_Lng = Timer_SubStr[1];
						}  
					}
					Timer_Item = webBrowser1.Document.GetElementById("point_2_Lat").OuterHtml.Split(' ');
					foreach(string Item in Timer_Item)
					{
						Timer_SubStr = Item.Split('=');
						if(Timer_SubStr[0]=="value")
						{
							Timer_Lat = Timer_SubStr[1];
						}  
					}
					txtBox_ResultLng.Text = Timer_Lng;
					txtBox_ResultLat.Text = Timer_Lat;
					FuntionWebClient_LocationSearch(Timer_Lat + "," +Timer_Lng);
					txtBox_Point_BR_Address.Text = txtBox_ResultAddress.Text;
					txtBox_Point_BR_Lng.Text = txtBox_ResultLng.Text;
					txtBox_Point_BR_Lat.Text = txtBox_ResultLat.Text;
					txtBox_Point_BR_TM2_Lng_Degree.Text = txtBox_TM2_LngDegree.Text;
					txtBox_Point_BR_TM2_Lng_Minute.Text = txtBox_TM2_LngMinute.Text;
					txtBox_Point_BR_TM2_Lng_Second.Text = txtBox_TM2_LngSecond.Text;
					txtBox_Point_BR_TM2_Lng_Direction.Text = txtBox_TM2_LngDirection.Text;
					txtBox_Point_BR_TM2_Lat_Degree.Text = txtBox_TM2_LatDegree.Text;
					txtBox_Point_BR_TM2_Lat_Minute.Text = txtBox_TM2_LatMinute.Text;
					txtBox_Point_BR_TM2_Lat_Second.Text = txtBox_TM2_LatSecond.Text;
					txtBox_Point_BR_TM2_Lat_Direction.Text = txtBox_TM2_LatDirection.Text;
					// After the second corner, the form returns to drag mode and the page redraws
					// the line between the two stored points.
					SetAreaState = 0;
					bDragMapMode = true;
					this.webBrowser1.Document.InvokeScript("RemovePolyLine");
					this.webBrowser1.Document.InvokeScript("DrawPolyLine");
					this.webBrowser1.Document.InvokeScript("EnableDrag");
				}
			}
		}

		/// <summary>
		/// While the second corner is awaited, each mouse move steps PolyLineCount through 1, 2, 3,
		/// 1 and so on. Starting from 3, the first move resets it to 0 and then increments it to 1.
		/// </summary>
		private void Document_MouseMove(object sender, HtmlElementEventArgs e)
		{

			if(!bDragMapMode)
			{
				if(SetAreaState == 1)
				{
					if(PolyLineCount == 3)
						PolyLineCount = 0;
					PolyLineCount ++;
				}
			}
		}

		private void splitContainer1_Panel1_SizeChanged(object sender, System.EventArgs e)
		{
			// The guard skips resizes raised by InitializeComponent, before Form1_Load has
			// navigated and webBrowser1.Document exists.
			if(bFormInitialized)
			{
				bool bActionFlag = false;
				HtmlDocument doc = webBrowser1.Document;

				for(int i=0;i<doc.All.Count;i++)
				{
					if (!bActionFlag)
					{
						if(doc.All[i].TagName.ToUpper().Equals("INPUT"))
						{
							switch(doc.All[i].Name)
							{
								case "map_size_width":
									// The map is made 50 px narrower and 30 px shorter than the
									// panel. For example, a 732 × 420 panel gives 682 × 390. The
									// scan stops after map_size_height, so map_size_width must
									// come before it in the page.
									doc.All[i].InnerText=Convert.ToString(Convert.ToInt16(splitContainer1.Panel1.Width)-50);
									break;
								case "map_size_height":
									doc.All[i].InnerText=Convert.ToString(Convert.ToInt16(splitContainer1.Panel1.Height)-30);
									bActionFlag = true;
									break;
								default:
									break;
							}
						}
					}
					else
						break;
				}
				// The page script reads the two size inputs just written.
				webBrowser1.Document.InvokeScript("ChangeMapSize");
			}
		}

		/// <summary>
		/// Builds DMS query fields from degree-plus-decimal-minute input. textBox1 and textBox3 are
		/// the longitude and latitude degrees, and textBox2 and textBox4 are decimal minutes. For
		/// example, minutes "25.5" split into 25 minutes and (25.5 - 25) × 60 = 30 seconds. It
		/// returns without changes if any of the four inputs is empty.
		/// </summary>
		private void button1_Click(object sender, System.EventArgs e)
        {
            if (textBox1.Text == "" || textBox2.Text == "" || textBox3.Text == "" || textBox4.Text == "")
            {
                return;
            }
            textBox8.Text = textBox1.Text;
            textBox7.Text = textBox3.Text;
            textBox6.Text = Math.Floor(Convert.ToDouble(textBox2.Text)).ToString();
            textBox5.Text = Math.Floor(Convert.ToDouble(textBox4.Text)).ToString();
            textBox10.Text = Convert.ToString((Convert.ToDouble(textBox2.Text) - Convert.ToInt16(textBox6.Text)) * 60);
            textBox9.Text = Convert.ToString((Convert.ToDouble(textBox4.Text) - Convert.ToInt16(textBox5.Text)) * 60);
            txtBox_Query_TM2_LngDegree.Text = textBox8.Text;
            txtBox_Query_TM2_LatDegree.Text = textBox7.Text;
            txtBox_Query_TM2_LngMinute.Text = textBox6.Text;
            txtBox_Query_TM2_LatMinute.Text = textBox5.Text;
            txtBox_Query_TM2_LngSecond.Text = textBox10.Text;
            txtBox_Query_TM2_LatSecond.Text = textBox9.Text;
        }

        /// <summary>
        /// Normalises the two corners and saves them. It runs only when both corners have a
        /// longitude degree filled in, and closes the form in either case.
        /// </summary>
        private void btnSaveAndExit_Click(object sender, System.EventArgs e)
		{
			double Point1_Lng;
			double Point2_Lng;
			double Point1_Lat;
			double Point2_Lat;
			
			double Output_Lng1;
			double Output_Lng2;
			double Output_Lat1;
			double Output_Lat2;

			Result = "";
			if(txtBox_Point_TL_TM2_Lng_Degree.Text != "" && txtBox_Point_BR_TM2_Lng_Degree.Text != "")
			{
				Point1_Lng = Convert.ToDouble(txtBox_Point_TL_Lng.Text);
				Point2_Lng = Convert.ToDouble(txtBox_Point_BR_Lng.Text);
				Point1_Lat = Convert.ToDouble(txtBox_Point_TL_Lat.Text);
				Point2_Lat = Convert.ToDouble(txtBox_Point_BR_Lat.Text);
				// Longitudes are put in ascending order (Output_Lng1 is the smaller) and latitudes
				// in descending order (Output_Lat1 is the larger), so output 1 is the north-west
				// corner and output 2 the south-east corner.
				if(Point1_Lng >= Point2_Lng)
				{
					Output_Lng1 = Point2_Lng;
					Output_Lng2 = Point1_Lng;
				}
				else
				{
					Output_Lng1 = Point1_Lng;
					Output_Lng2 = Point2_Lng;
				}
				if(Point1_Lat >= Point2_Lat)
				{
					Output_Lat1 = Point1_Lat;
					Output_Lat2 = Point2_Lat;
				}
				else
				{
					Output_Lat2 = Point1_Lat;
					Output_Lat1 = Point2_Lat;
				}
				
				// When the corners lie on opposite sides of 0° longitude and their absolute
				// longitudes add up to more than 180, the pair is swapped so that the box spans
				// the 180° meridian. For example, 170 and -170 are ordered -170, 170 and then
				// swapped to 170, -170, because 170 + 170 = 340 > 180.
				if(!((Point1_Lng >= 0 && Point2_Lng >= 0)||(Point1_Lng < 0 && Point2_Lng < 0)))
				{
					if(Math.Abs(Output_Lng1) + Math.Abs(Output_Lng2) > 180)
					{
						double Temp_Lng = Output_Lng1;
						Output_Lng1 = Output_Lng2;
						Output_Lng2 = Temp_Lng;
					}
				}
				string ResultTM2_1;
				string ResultTM2_2;
				ResultConvert(Output_Lng1.ToString(),Output_Lat1.ToString(),out ResultTM2_1);
				ResultConvert(Output_Lng2.ToString(),Output_Lat2.ToString(),out ResultTM2_2);
				// Each ResultConvert string is "lat DMS|lng DMS", so Result has four '|'-separated
				// groups in the order NW lat, NW lng, SE lat, SE lng.
				Result = ResultTM2_1 + "|" + ResultTM2_2;
				if(File.Exists(Application.StartupPath + "\\TEMP_GPS.txt"))
					File.Delete(Application.StartupPath + "\\TEMP_GPS.txt");
				// Because the old file was just deleted, OpenOrCreate always creates a new file
				// here. The writer is closed before its stream.
				FileStream FileWriter= File.Open(Application.StartupPath + "\\TEMP_GPS.txt",FileMode.OpenOrCreate);
				StreamWriter SWriter = new StreamWriter(FileWriter);
				SWriter.WriteLine(Result);
				SWriter.Close();
				FileWriter.Close();

				// For Default Setting
				if(File.Exists(Application.StartupPath + "\\Default_GPS_Point.txt"))
					File.Delete(Application.StartupPath + "\\Default_GPS_Point.txt");
				FileStream Def_FileWriter= File.Open(Application.StartupPath + "\\Default_GPS_Point.txt",FileMode.OpenOrCreate);
				StreamWriter Def_SWriter = new StreamWriter(Def_FileWriter);
				// Stores the north-west corner as "lat|lng" in decimal degrees. timer1_Tick reads
				// it back when all four arguments are zero.
				Def_SWriter.WriteLine(Output_Lat1 + "|" + Output_Lng1);
				Def_SWriter.Close();
				Def_FileWriter.Close();
			}

			this.Close();
		}
		/// <summary>
		/// Formats a decimal longitude and latitude as "deg;min;sec;dir|deg;min;sec;dir", latitude
		/// first. Seconds are rounded to 2 places, and a value of 0 counts as E or N. For example,
		/// lng -0.5 gives 0 degrees, floor(0.5 × 60) = 30 minutes, 0 seconds and W, which is
		/// "0;30;0;W".
		/// </summary>
		private void ResultConvert(string InputLng,string InputLat,out string OutputStr)
		{
			string OutputTM2_Lng_Degree;
			string OutputTM2_Lng_Minute;
			string OutputTM2_Lng_Second;
			string OutputTM2_Lng_Direction;
			string OutputTM2_Lat_Degree;
			string OutputTM2_Lat_Minute;
			string OutputTM2_Lat_Second;
			string OutputTM2_Lat_Direction;

			double Lng = Math.Abs(Convert.ToDouble(InputLng));
			double Lat = Math.Abs(Convert.ToDouble(InputLat));

			double Data;
			if(Convert.ToDouble(InputLng) >= 0)
				OutputTM2_Lng_Direction = "E";
			else
				OutputTM2_Lng_Direction = "W";
			if(Convert.ToDouble(InputLat) >= 0)
				OutputTM2_Lat_Direction = "N";
			else
				OutputTM2_Lat_Direction = "S";
			
			OutputTM2_Lng_Degree = Math.Floor(Lng).ToString();
			OutputTM2_Lat_Degree = Math.Floor(Lat).ToString();
			OutputTM2_Lng_Minute = Math.Floor((Lng-Convert.ToInt16(OutputTM2_Lng_Degree))*60).ToString();
			OutputTM2_Lat_Minute = Math.Floor((Lat-Convert.ToInt16(OutputTM2_Lat_Degree))*60).ToString();

			Data = (((Lng-Convert.ToInt16(OutputTM2_Lng_Degree))*60-Convert.ToInt16(OutputTM2_Lng_Minute))*60);
			OutputTM2_Lng_Second = Convert.ToString(Math.Round(Data,2));

			Data = (((Lat-Convert.ToInt16(OutputTM2_Lat_Degree))*60-Convert.ToInt16(OutputTM2_Lat_Minute))*60);
			OutputTM2_Lat_Second = Convert.ToString(Math.Round(Data,2));

			OutputStr = OutputTM2_Lat_Degree + ";" + OutputTM2_Lat_Minute + ";" + OutputTM2_Lat_Second + ";" + OutputTM2_Lat_Direction + "|" +
				OutputTM2_Lng_Degree + ";" + OutputTM2_Lng_Minute + ";" + OutputTM2_Lng_Second + ";" + OutputTM2_Lng_Direction;
		}

		/// <summary>
		/// Stopping first makes the tick run once per Start. It then either centres the page on a
		/// saved or built-in point, or writes both corners into the page's point inputs and draws
		/// the rectangle. Errors are shown in a message box, and the form is made visible again on
		/// every path.
		/// </summary>
		private void timer1_Tick(object sender, System.EventArgs e)
		{
			timer1.Stop();
			
			try
			{

				
				// Four arguments that each equal "0;0;0.00;E" or "0;0;0.00;N" select the
				// default-point path instead of a preset rectangle.
				if(RecArgs[2]=="0;0;0.00;E" && RecArgs[1]=="0;0;0.00;N" && RecArgs[4]=="0;0;0.00;E" && RecArgs[3]=="0;0;0.00;N")
				{
					// Use Default Setting
					if(File.Exists(Application.StartupPath + "\\Default_GPS_Point.txt"))
					{
						FileStream FileReader= File.Open(Application.StartupPath + "\\Default_GPS_Point.txt",FileMode.OpenOrCreate);
						StreamReader SReader = new StreamReader(FileReader);
						// The saved line is "lat|lng". Only an exact two-part split is used, and
						// it sets both corners to the same point.
						string []Def_Result = SReader.ReadLine().Split('|');
						SReader.Close();
						FileReader.Close();
					
						if(Def_Result.Length == 2)
						{
							txtBox_Point_TL_Lng.Text = Def_Result[1];
							txtBox_Point_BR_Lng.Text = Def_Result[1];
							txtBox_Point_TL_Lat.Text = Def_Result[0];
							txtBox_Point_BR_Lat.Text = Def_Result[0];
						}

					}
					else
					{
						// Without a saved default point, both corners get these fixed coordinates,
						// the page's SetDefaultCenter script runs, and the method returns before
						// any page inputs are filled.
						txtBox_Point_TL_Lat.Text = "23.69781";
						txtBox_Point_BR_Lat.Text = "23.69781";
						txtBox_Point_TL_Lng.Text = "120.960515";
						txtBox_Point_BR_Lng.Text = "120.960515";
						webBrowser1.Document.InvokeScript("SetDefaultCenter");
						this.Opacity = 100;
						return;
					}

				}


				bool bActionFlag = false;
				HtmlDocument doc = webBrowser1.Document;
				HtmlElement stbutton = null;
				// Fills the four point inputs and stops at DrawPolyLineBtn, so those inputs must
				// come before that button in the page.
				for(int i=0;i<doc.All.Count;i++)
				{
					if (!bActionFlag)
					{
						if(doc.All[i].TagName.ToUpper().Equals("INPUT"))
						{
							switch(doc.All[i].Name)
							{
								case "point_1_Lng":
									doc.All[i].InnerText=txtBox_Point_TL_Lng.Text;
									break;
								case "point_1_Lat":
									doc.All[i].InnerText=txtBox_Point_TL_Lat.Text;
									break;
								case "point_2_Lng":
									doc.All[i].InnerText=txtBox_Point_BR_Lng.Text;
									break;
								case "point_2_Lat":
									doc.All[i].InnerText=txtBox_Point_BR_Lat.Text;
									break;
								case "DrawPolyLineBtn":
									stbutton = doc.All[i];
									bActionFlag = true;
									break;
								default:
									break;
							}
						}
					}
					else
						break;
				}
				// In default mode the page is only centred through SetCenter. Otherwise the page
				// centres on the rectangle and its draw button's onclick draws it.
				if(RecArgs[2]=="0;0;0.00;E" && RecArgs[1]=="0;0;0.00;N" && RecArgs[4]=="0;0;0.00;E" && RecArgs[3]=="0;0;0.00;N")
				{
					this.webBrowser1.Document.InvokeScript("SetCenter");
		
				}
				else
				{
					this.webBrowser1.Document.InvokeScript("SetRetangleCenter");
					stbutton.InvokeMember("onclick");
				}

			}

			catch(Exception err)
			{
				MessageBox.Show(err.Message);
				this.Opacity = 100;
			}

			this.Opacity = 100;
		}

		/// <summary>
		/// Closes without writing either file, so TEMP_GPS.txt stays absent after Form1_Load
		/// deleted it.
		/// </summary>
		private void btnExit_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }
    }
}
