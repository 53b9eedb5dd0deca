/*
 * Serves the report page. A first request with TYPE=1 or 2 copies the query string into a Report,
 * validates it, builds the PDF with the page's Access connection and redirects to the PDF or to
 * ParamErr.htm. Any other request shows the client address and binds the year list, whose
 * DataBinding handler fills dataSet11 from T0002.
 */
using System;
using System.Web;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.OleDb;
using System.Globalization;

namespace Sample
{
	public class WebForm1 : System.Web.UI.Page
	{

		public Dataset1 dataSet11;
	
		protected OleDbConnection oleDbCon;
		protected OleDbDataAdapter oleDbDataAdp;
	
		protected System.Web.UI.WebControls.TextBox FileName;
		protected System.Data.OleDb.OleDbCommand oleDbSelectCommand1;
		protected System.Web.UI.WebControls.DropDownList cmbNENDO;

		private void Page_Load(object sender, System.EventArgs e)
		{
			if ( !IsPostBack ) {
				Report cReport = new Report();

				//ReportTypeの設定
				switch ( Request.QueryString[ "TYPE" ] ) {
				case "1" :
					cReport.ReportType = Report.Type.Type1;
					break;
				case "2" :
					cReport.ReportType = Report.Type.Type2;
					break;
				default :
					cReport.ReportType = Report.Type.None;
					break;
				}

				//本当にPDF作成か？
				if ( cReport.ReportType != Report.Type.None ) {
					//パラメタの取得
					cReport.FileName	= Request.QueryString[ "FILENAME" ];
					cReport.Condition1	= Request.QueryString[ "FISCALYEAR" ];
					cReport.Condition2	= Request.QueryString[ "CODE1" ];
					cReport.Condition3	= Request.QueryString[ "CODE2" ];
					cReport.Condition4	= Request.QueryString[ "CODE3" ];
					// The page's directory holds the layout files and receives the PDF, so the
					// relative redirect below finds the file.
					cReport.ReportPath	= Server.MapPath( "." );
				
					if ( cReport.IsValidParams() ) {
						//帳票印刷とRedirect
						cReport.Create( oleDbCon );
						Response.Redirect( cReport.FileName + ".PDF" );
					}
					else {
						Response.Redirect( "ParamErr.htm" );
					}
					Response.End();
				}
				else {
					//参照画面はとりあえず接続元IPアドレスを表示
					FileName.Text = Request.ServerVariables["REMOTE_ADDR"];
					//データのバインド
					this.DataBind();
				}
			}
		}

		#region Web フォーム デザイナで生成されたコード 
		override protected void OnInit(EventArgs e)
		{
			//
			// CODEGEN: この呼び出しは、ASP.NET Web フォーム デザイナで必要です。
			//
			InitializeComponent();
			base.OnInit(e);
		}
		
		/// <summary>
		///		デザイナ サポートに必要なメソッドです。このメソッドの内容を
		///		コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{			
			#region デザイナで生成されたコード
			this.oleDbCon = new System.Data.OleDb.OleDbConnection();
			this.oleDbDataAdp = new System.Data.OleDb.OleDbDataAdapter();
			this.oleDbSelectCommand1 = new System.Data.OleDb.OleDbCommand();
			this.dataSet11 = new Sample.Dataset1();
			((System.ComponentModel.ISupportInitialize)(this.dataSet11)).BeginInit();
			this.cmbNENDO.DataBinding += new System.EventHandler(this.OnDataBind1);
			// 
			// oleDbCon
			// 
			this.oleDbCon.ConnectionString = "Data Source=\"" + Server.MapPath(".") + "\\Sample.mdb\";Provider=\"Microsoft.Jet.OLEDB.4.0\";User ID=Admin";
			// 
			// oleDbDataAdp
			// 
			this.oleDbDataAdp.SelectCommand = this.oleDbSelectCommand1;
			this.oleDbDataAdp.TableMappings.AddRange(new System.Data.Common.DataTableMapping[] {
																								   new System.Data.Common.DataTableMapping("Table", "診察年一覧", new System.Data.Common.DataColumnMapping[] {
																																														 new System.Data.Common.DataColumnMapping("診察年", "診察年"),
																																														 new System.Data.Common.DataColumnMapping("診察番号", "診察番号")})});
			// 
			// oleDbSelectCommand1
			// 
			this.oleDbSelectCommand1.CommandText = "SELECT YEAR(診察日) AS 診察年, 診察番号 FROM T0002 ORDER BY 診察日";
			this.oleDbSelectCommand1.Connection = this.oleDbCon;
			// 
			// dataSet11
			// 
			this.dataSet11.DataSetName = "DataSet1";
			this.dataSet11.EnforceConstraints = false;
			this.dataSet11.Locale = new System.Globalization.CultureInfo("ja-JP");
			this.Load += new System.EventHandler(this.Page_Load);
			((System.ComponentModel.ISupportInitialize)(this.dataSet11)).EndInit();
			#endregion
		}
		#endregion

		/// <summary>
		/// Fills dataSet11 just before cmbNENDO binds, with one row per T0002 record, ordered by
		/// 診察日.
		/// </summary>
		private void OnDataBind1(object sender, System.EventArgs e)
		{
			//DataSet1のバインド
			oleDbDataAdp.Fill(dataSet11);
		}
	}
}
