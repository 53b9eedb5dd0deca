/*
 * Builds a PDF report from an OLE DB database using the WingReport engine. Callers set the report
 * type, path, output name and up to four condition strings through the properties, check them with
 * IsValidParams, and then call Create with a connection. Create picks a layout file and a
 * parameterized SQL query by type, fills a DataSet, loads the layout from ReportPath and opens a
 * PDF in the same directory. It then hands the data, PDF and layout to _Report01 or _Report02,
 * which write values into named fields of layer 1 and print pages. The engine objects are disposed
 * in Create's finally block.
 */
using System;
using System.Text;
using System.Web.UI;
using System.Data.OleDb;
using System.Data;
using SoftWing.WingReport.V31;
using SoftWing.WingReport.Base.V31;

namespace Sample
{
	/// <summary>
	/// 帳票印刷クラス
	/// </summary>
	public class Report
	{
		/// <summary>
		/// None is the value the constructor sets and is always rejected by IsValidParams.
		/// </summary>
		public enum Type
		{
			None,
			Type1,
			Type2,
			Type3
		}

		private Type RType;
		/// <summary>
		/// The string fields hold null rather than an empty string, because each setter turns a
		/// zero-length value into null, so null means not given.
		/// </summary>
		private string Path;
		private string FName;
		private string Cond1;
		private string Cond2;
		private string Cond3;
		private string Cond4;

		#region コンストラクタ
		public Report()
		{
			//初期化処理
			Path	= null;
			RType	= Type.None;
			FName	= null;
			Cond1	= null;
			Cond2	= null;
			Cond3	= null;
			Cond4	= null;
		}
		#endregion

		#region プロパティ
		/// <summary>
		/// 帳票パス
		/// </summary>
		public string ReportPath {
			set {
				Path = value;
				if ( Path != null && Path.Length <= 0 ) {
					Path = null;
				}
			}
			get {
				return Path;
			}
		}
		/// <summary>
		/// 帳票タイプ
		/// </summary>
		public Type ReportType {
			set { RType = value; }
			get { return RType; }
		}
		/// <summary>
		/// 出力ファイル名
		/// </summary>
		public string FileName {
			set {
				FName = value;
				if ( FName != null ) {
					if ( FName.Length <= 0 ) {
						FName = null;
					}
					else {
						// Dots become underscores, so a value such as a.b is stored as a_b and
						// Create writes a_b.PDF, keeping the only dot as the one before the
						// extension added there.
						FName = FName.Replace( ".", "_" );
					}
				}
			}
			get {
				return FName;
			}
		}
		/// <summary>
		/// 帳票抽出条件１
		/// </summary>
		public string Condition1 {
			set {
				Cond1 = value;
				if ( Cond1 != null && Cond1.Length <= 0 ) {
					Cond1 = null;
				}
			}
			get {
				return Cond1;
			}
		}
		/// <summary>
		/// 帳票抽出条件２
		/// </summary>
		public string Condition2 {
			set {
				Cond2 = value;
				if ( Cond2 != null && Cond2.Length <= 0 ) {
					Cond2 = null;
				}
			}
			get {
				return Cond2;
			}
		}
		/// <summary>
		/// 帳票抽出条件３
		/// </summary>
		public string Condition3 {
			set {
				Cond3 = value;
				if ( Cond3 != null && Cond3.Length <= 0 ) {
					Cond3 = null;
				}
			}
			get {
				return Cond3;
			}
		}
		/// <summary>
		/// 帳票抽出条件４
		/// </summary>
		public string Condition4 {
			set {
				Cond4 = value;
				if ( Cond4 != null && Cond4.Length <= 0 ) {
					Cond4 = null;
				}
			}
			get {
				return Cond4;
			}
		}
		#endregion

		#region メソッド
		/// <summary>
		/// 内容チェック
		/// </summary>
		public bool IsValidParams() {

			// Each type needs ReportPath, Condition1 and Condition2. Type2 also needs Condition3,
			// and Type3 also needs Condition4. Condition4 is optional for Type2 because Create
			// passes an empty string in its place.
			switch ( this.RType ) {
			case Type.None:
				return false;
			case Type.Type1:
				if ( !_IsEmpty( this.Path ) && !_IsEmpty( this.Condition1 ) && !_IsEmpty( this.Condition2 ) ) {
					return true;
				}
				else {
					return false;
				}
			case Type.Type2:
				if ( !_IsEmpty( this.Path ) && !_IsEmpty( this.Condition1 ) && !_IsEmpty( this.Condition2 ) && !_IsEmpty( this.Condition3 ) ) {
					return true;
				}
				else {
					return false;
				}
			case Type.Type3:
				//未使用
				if ( !_IsEmpty( this.Path ) && !_IsEmpty( this.Condition1 ) && !_IsEmpty( this.Condition2 ) && !_IsEmpty( this.Condition3 ) && !_IsEmpty( this.Condition4 ) ) {
					return true;
				}
				else {
					return false;
				}
			}

			// Reached only for values outside the listed cases, such as an integer cast to Type.
			return false;
		}
		/// <summary>
		/// 帳票印刷
		/// </summary>
		public void Create( OleDbConnection dbConn ) {
			StringBuilder sbSql					= new StringBuilder();
			System.Collections.ArrayList alParams	= new System.Collections.ArrayList();
			string		  sFile					= null;
			// These stay null until assigned, so that if an exception occurs midway the finally
			// block disposes only the objects that were actually created.
			WREngine	  engine				= null;
			WRReport	  rep					= null;
			WRPDFFile	  pdf					= null;
			OleDbDataAdapter daAdapter			= null;
			System.Data.DataSet dsData			= null;

			try {

				// The layout and PDF objects are both obtained from the engine, so it must exist
				// first; it is disposed last in finally.
				engine	= new WREngine();

				//帳票の選択
				switch ( this.RType ) {
				case Type.Type1:
					// Takes one parameter, Condition2, compared with 診察番号 in T0003. Rows are
					// ordered by 所属部署名 descending and then by 社員番号, and _Report01 depends on this
					// so that each department's rows are contiguous.
					sFile = "R001.W30";
					//SQL文の作成
					sbSql.Append( "SELECT * FROM T0001 WHERE 社員番号 In ( SELECT 社員番号 FROM T0003 WHERE 診察番号 = ? ) ORDER BY 所属部署名 DESC, 社員番号" );
					alParams.Add( this.Condition2 );
					break;
				case Type.Type2:
					// Joins T0001 to T0003 three times, aliased T1, T2 and T3, once for each 診察番号
					// in Condition2, Condition3 and Condition4. Each employee row therefore
					// carries three sets of results, with column suffixes １ to ３.
					sFile = "R002.W30";
					//SQL文の作成
					sbSql.Append( "SELECT " );
					sbSql.Append( "T0001.社員番号   AS 社員番号, " );
					sbSql.Append( "T0001.所属部署名 AS 部署名, " );
					sbSql.Append( "T0001.氏名漢字   AS 氏名, " );
					sbSql.Append( "T0001.生年月日   AS 生年月日, " );
					sbSql.Append( "T0001.性別       AS 性別, " );
					sbSql.Append( "T0001.血液型     AS 血液型, " );
					sbSql.Append( "T1.身長          AS 身長１, " );
					sbSql.Append( "T2.身長          AS 身長２, " );
					sbSql.Append( "T3.身長          AS 身長３, " );
					sbSql.Append( "T1.体重          AS 体重１, " );
					sbSql.Append( "T2.体重          AS 体重２, " );
					sbSql.Append( "T3.体重          AS 体重３, " );
					sbSql.Append( "T1.視力右        AS 視力右１, " );
					sbSql.Append( "T2.視力右        AS 視力右２, " );
					sbSql.Append( "T3.視力右        AS 視力右３, " );
					sbSql.Append( "T1.視力左        AS 視力左１, " );
					sbSql.Append( "T2.視力左        AS 視力左２, " );
					sbSql.Append( "T3.視力左        AS 視力左３, " );
					// Concatenating with an empty string turns the blood pressure values into
					// text, and in Jet SQL a Null operand of & yields an empty string, so a
					// missing value prints as blank.
					sbSql.Append( "T1.血圧低A & \"\"  AS 血圧低Ａ１, " );
					sbSql.Append( "T2.血圧低A & \"\"  AS 血圧低Ａ２, " );
					sbSql.Append( "T3.血圧低A & \"\"  AS 血圧低Ａ３, " );
					sbSql.Append( "T1.血圧高A & \"\"  AS 血圧高Ａ１, " );
					sbSql.Append( "T2.血圧高A & \"\"  AS 血圧高Ａ２, " );
					sbSql.Append( "T3.血圧高A & \"\"  AS 血圧高Ａ３, " );
					sbSql.Append( "T1.血圧低B & \"\"  AS 血圧低Ｂ１, " );
					sbSql.Append( "T2.血圧低B & \"\"  AS 血圧低Ｂ２, " );
					sbSql.Append( "T3.血圧低B & \"\"  AS 血圧低Ｂ３, " );
					sbSql.Append( "T1.血圧高B & \"\"  AS 血圧高Ｂ１, " );
					sbSql.Append( "T2.血圧高B & \"\"  AS 血圧高Ｂ２, " );
					sbSql.Append( "T3.血圧高B & \"\"  AS 血圧高Ｂ３, " );
					sbSql.Append( "T1.医師コメント  AS コメント１, " );
					sbSql.Append( "T2.医師コメント  AS コメント２, " );
					sbSql.Append( "T3.医師コメント  AS コメント３, " );
					sbSql.Append( "T1.血圧判定      AS 血圧判定１, " );
					sbSql.Append( "T2.血圧判定      AS 血圧判定２, " );
					sbSql.Append( "T3.血圧判定      AS 血圧判定３, " );
					sbSql.Append( "T1.視力判定      AS 視力判定１, " );
					sbSql.Append( "T2.視力判定      AS 視力判定２, " );
					sbSql.Append( "T3.視力判定      AS 視力判定３ " );
					sbSql.Append( "FROM " );
					// Jet SQL needs each LEFT JOIN wrapped in its own parentheses when more than
					// two tables are joined.
					sbSql.Append( "( " );
					sbSql.Append( "( " );
					sbSql.Append( "( " );
					sbSql.Append( "T0001 LEFT JOIN ( SELECT * FROM T0003 WHERE 診察番号 = ? ) T1 " );
					sbSql.Append( "ON T1.社員番号 = T0001.社員番号 " );
					sbSql.Append( ") " );
					sbSql.Append( "LEFT JOIN ( SELECT * FROM T0003 WHERE 診察番号 = ? ) T2 " );
					sbSql.Append( "ON T2.社員番号 = T0001.社員番号 " );
					sbSql.Append( ") " );
					sbSql.Append( "LEFT JOIN ( SELECT * FROM T0003 WHERE 診察番号 = ? ) T3 " );
					sbSql.Append( "ON T3.社員番号 = T0001.社員番号 " );
					sbSql.Append( ") " );
					sbSql.Append( "WHERE " );
					// Keeps only employees who have a row for the first 診察番号. A missing second or
					// third result still keeps the row, with Null in those columns.
					sbSql.Append( "T1.社員番号 Is Not NULL;" );
					// OLE DB placeholders are positional, so these values must be added in the
					// same order as the three ? markers appear: T1, then T2, then T3.
					alParams.Add( this.Condition2 );
					alParams.Add( this.Condition3 );
					// IsValidParams does not require Condition4 for Type2, so a missing value is
					// sent as an empty string rather than null.
					alParams.Add( this.Condition4 == null ? string.Empty : this.Condition4 );
					break;
				}

				//DataSetの取得
				dsData		= new DataSet();
				// Fill opens the connection if it is closed and closes it again afterwards, so
				// Create accepts an unopened connection such as the one WebForm1 passes.
				daAdapter	= new OleDbDataAdapter( sbSql.ToString(), dbConn );
				foreach ( object oParam in alParams ) {
					// Every value becomes a parameter named ?, in list order, and is matched to
					// the placeholders by position.
					daAdapter.SelectCommand.Parameters.Add( new OleDbParameter( "?", oParam ) );
				}
				daAdapter.Fill( dsData );

				//帳票クラス作成
				rep	= engine.LoadReport( ReportPath + "\\" + sFile );

				//PDF出力クラスの作成
				pdf = engine.CreatePDF( "" );
				// The PDF is written beside the layout file in ReportPath, named FileName plus
				// .PDF. WebForm1 redirects to that relative name, which works because ReportPath
				// is the page's own directory.
				pdf.OpenPDFFile( ReportPath + "\\" + this.FileName + ".PDF" , true );

				//帳票の印刷
				switch ( this.RType ) {
				case Type.Type1:
					_Report01( dsData, pdf, rep );
					break;
				case Type.Type2:
					_Report02( dsData, pdf, rep );
					break;
				}

				//PDF出力クラスのクローズ
				pdf.ClosePDFFile();

			}
			catch ( WRException e ) {
				throw e;
			}
			catch ( OleDbException e ) {
				throw e;
			}
			finally {
				// Disposal runs whether printing succeeded or threw. The engine goes last because
				// the report and PDF objects came from it.
				if ( daAdapter != null ) daAdapter.Dispose();
				if ( dsData != null ) dsData.Dispose();
				if ( rep != null ) rep.Dispose();
				if ( pdf != null ) pdf.Dispose();
				if ( engine != null ) engine.Dispose();
			}
		}
		/// <summary>
		/// 帳票1の印刷
		/// </summary>
		private void _Report01( System.Data.DataSet Data, WRPDFFile WrPdf, WRReport WrRep )
		{
			System.Data.DataRowCollection Rows	= Data.Tables[ 0 ].Rows;
			WRObjectCollection  oColl			= null;
			string sName						= null;
			string sSectionName					= string.Empty;
			long lCount							= 0;

			try {

				// Every field is looked up in the object collection of the layer at index 1.
				oColl = WrRep.Layers[ 1 ].Objects;

				// Seeds the current department from the first row so that the first pass through
				// the loop is not treated as a department change. With no rows, the loop does not
				// run and no page is printed.
				if ( Rows.Count > 0 ) sSectionName = Rows[0]["所属部署名"].ToString();

				//年度の印刷
				oColl[ "txtFiscalYear" ].Text = this.Condition1; 
				//部署名の印刷
				oColl[ "txtSecName" ].Text = sSectionName; 

				//帳票印刷
				foreach ( DataRow Row1 in Rows ) {

					//部署名が切り替わったら印刷
					if ( sSectionName != Row1["所属部署名"].ToString() ) {
						// On a department change, the page built so far is printed with its row
						// count, cleared, and the counter reset, so each department starts on a
						// new page. If the previous page had just been printed at 26 rows, lCount
						// is 0 here and no empty page is printed.
						oColl[ "numCount" ].Number = lCount;
						if ( lCount > 0 ) WrPdf.ReportPrint( WrRep ); //印刷
						WrRep.ClearData();
						lCount = 0;
						
						sSectionName = Row1["所属部署名"].ToString();
						oColl[ "txtSecName" ].Text = sSectionName; 
					}

					lCount ++;
					// lCount is incremented before the name is built, so rows fill slots Data01 to
					// Data26 and the first row of a page goes to Data01.
					sName = "Data" + lCount.ToString("00");
					oColl[ sName ].Objects[ "txtNumber" ].Text  = Row1["社員番号"].ToString();
					oColl[ sName ].Objects[ "txtName" ].Text    = Row1["氏名漢字"].ToString();
					oColl[ sName ].Objects[ "txtFName" ].Text   = Row1["氏名ふりがな"].ToString();
					oColl[ sName ].Objects[ "txtBoold" ].Text   = Row1["血液型"].ToString();
					switch ( Row1["性別"].ToString() ) {
					case "0" :
						oColl[ sName ].Objects[ "txtSex" ].Text     = "女";
						break;
					case "1" :
						oColl[ sName ].Objects[ "txtSex" ].Text     = "男";
						break;
					default :
						oColl[ sName ].Objects[ "txtSex" ].Text     = "";
						break;
					}
					// Cleared first so the slot stays blank when 生年月日 is DBNull; otherwise the
					// date is formatted as a short date in the current culture.
					oColl[ sName ].Objects[ "txtBirthDay" ].Text= "";
					if ( Row1["生年月日"] != System.DBNull.Value ) {
						oColl[ sName ].Objects[ "txtBirthDay" ].Text= System.Convert.ToDateTime( Row1["生年月日"] ).ToShortDateString();
					}

					//Rowの印刷
					if ( lCount >= 26 ) {
						oColl[ "numCount" ].Number = lCount;
						WrPdf.ReportPrint( WrRep ); //印刷
						WrRep.ClearData();
						lCount = 0;
					}
				}

				//残りがあれば印刷
				if ( lCount > 0 ) {
					// Prints the last partial page. If the final page was filled at exactly 26
					// rows, lCount is 0 and nothing more is printed.
					oColl[ "numCount" ].Number = lCount;
					WrPdf.ReportPrint( WrRep ); //印刷
				}

			}
			catch ( WRException e ) {
				throw e;
			}
			finally {
				Rows		= null;
				oColl		= null;
			}

		}
		/// <summary>
		/// 帳票２の印刷
		/// </summary>
		private void _Report02( System.Data.DataSet Data, WRPDFFile WrPdf, WRReport WrRep ) 
		{
			System.Data.DataRowCollection Rows	= Data.Tables[ 0 ].Rows;
			WRObjectCollection oColl			= null;

			try {

				// Prints one page per row and reuses the same named fields, so every field is
				// overwritten for each row and no ClearData is needed between pages.
				oColl = WrRep.Layers[ 1 ].Objects;

				//帳票印刷
				foreach ( DataRow Row1 in Rows ) {

					//部署名の印刷
					oColl[ "txtSection" ].Text = Row1["部署名"].ToString();
					//社員番号の印刷
					oColl[ "txtUserCode" ].Text = Row1["社員番号"].ToString();
					//氏名漢字の印刷
					oColl[ "txtUserName" ].Text = Row1["氏名"].ToString();

					//生年月日の印刷
					oColl[ "dateBirthday" ].Text= "";
					// Each field is reset before its conditional assignment so that a DBNull value
					// does not leave the previous employee's date or number on the page.
					if ( Row1["生年月日"] != System.DBNull.Value ) {
						oColl[ "dateBirthday" ].Text= System.Convert.ToDateTime( Row1["生年月日"] ).ToShortDateString();
					}
					
					switch ( Row1["性別"].ToString() ) {
					case "0" :
						//性別の印刷
						oColl[ "txtSex" ].Text      = "女";
						break;
					case "1" :
						//性別の印刷
						oColl[ "txtSex" ].Text      = "男";
						break;
					default :
						//性別の印刷
						oColl[ "txtSex" ].Text      = "";
						break;
					}

					//血液型の印刷
					oColl[ "txtBlood" ].Text = Row1["血液型"].ToString();
					//身長１の印刷
					oColl[ "numHeight1" ].Number = 0;
					// A numeric field shows 0 when its column is DBNull, for example when the
					// employee has no row for that examination.
					if ( Row1["身長１"] != System.DBNull.Value ) {
						oColl[ "numHeight1" ].Number    = System.Convert.ToDouble( Row1["身長１"] );
					}
					//体重１の印刷
					oColl[ "numWeight1" ].Number = 0;
					if ( Row1["体重１"] != System.DBNull.Value ) {
						oColl[ "numWeight1" ].Number    = System.Convert.ToDouble( Row1["体重１"] );
					}
					//視力右１の印刷
					oColl[ "numEyesightR1" ].Number = 0;
					if ( Row1["視力右１"] != System.DBNull.Value ) {
						oColl[ "numEyesightR1" ].Number = System.Convert.ToDouble( Row1["視力右１"] ); 
					}
					//視力左１の印刷
					oColl[ "numEyesightL1" ].Number = 0;
					if ( Row1["視力左１"] != System.DBNull.Value ) {
						oColl[ "numEyesightL1" ].Number = System.Convert.ToDouble( Row1["視力左１"] );
					}
					//血圧Aの印刷
					oColl[ "txtBloodPressure1-1" ].Text = Row1["血圧高Ａ１"].ToString() + "/" + Row1["血圧低Ａ１"].ToString();
					//血圧Bの印刷
					oColl[ "txtBloodPressure2-1" ].Text = Row1["血圧高Ｂ１"].ToString() + "/" + Row1["血圧低Ｂ１"].ToString();
					//視力判定の印刷
					oColl[ "txtJudgeEyesight1" ].Text = Row1["視力判定１"].ToString();
					//血圧判定の印刷
					oColl[ "txtJudgeBloodPressure1" ].Text = Row1["血圧判定１"].ToString();

					//身長２の印刷
					oColl[ "numHeight2" ].Number = 0;
					if ( Row1["身長２"] != System.DBNull.Value ) {
						oColl[ "numHeight2" ].Number    = System.Convert.ToDouble( Row1["身長２"] );
					}
					//体重２の印刷
					oColl[ "numWeight2" ].Number = 0;
					if ( Row1["体重２"] != System.DBNull.Value ) {
						oColl[ "numWeight2" ].Number    = System.Convert.ToDouble( Row1["体重２"] );
					}
					//視力右２の印刷
					oColl[ "numEyesightR2" ].Number = 0;
					if ( Row1["視力右２"] != System.DBNull.Value ) {
						oColl[ "numEyesightR2" ].Number = System.Convert.ToDouble( Row1["視力右２"] ); 
					}
					//視力左２の印刷
					oColl[ "numEyesightL2" ].Number = 0;
					if ( Row1["視力左２"] != System.DBNull.Value ) {
						oColl[ "numEyesightL2" ].Number = System.Convert.ToDouble( Row1["視力左２"] );
					}
					//血圧Aの印刷
					oColl[ "txtBloodPressure1-2" ].Text = Row1["血圧高Ａ２"].ToString() + "/" + Row1["血圧低Ａ２"].ToString();
					//血圧Bの印刷
					oColl[ "txtBloodPressure2-2" ].Text = Row1["血圧高Ｂ２"].ToString() + "/" + Row1["血圧低Ｂ２"].ToString();
					//視力判定の印刷
					oColl[ "txtJudgeEyesight2" ].Text = Row1["視力判定２"].ToString();
					//血圧判定の印刷
					oColl[ "txtJudgeBloodPressure2" ].Text = Row1["血圧判定２"].ToString();
					//身長３の印刷
					oColl[ "numHeight3" ].Number = 0;
					if ( Row1["身長３"] != System.DBNull.Value ) {
						oColl[ "numHeight3" ].Number    = System.Convert.ToDouble( Row1["身長３"] );
					}
					//体重３の印刷
					oColl[ "numWeight3" ].Number = 0;
					if ( Row1["体重３"] != System.DBNull.Value ) {
						oColl[ "numWeight3" ].Number    = System.Convert.ToDouble( Row1["体重３"] );
					}
					//視力右３の印刷
					oColl[ "numEyesightR3" ].Number = 0;
					if ( Row1["視力右３"] != System.DBNull.Value ) {
						oColl[ "numEyesightR3" ].Number = System.Convert.ToDouble( Row1["視力右３"] ); 
					}
					//視力左３の印刷
					oColl[ "numEyesightL3" ].Number = 0;
					if ( Row1["視力左３"] != System.DBNull.Value ) {
						oColl[ "numEyesightL3" ].Number = System.Convert.ToDouble( Row1["視力左３"] );
					}
					//血圧Aの印刷
					oColl[ "txtBloodPressure1-3" ].Text = Row1["血圧高Ａ３"].ToString() + "/" + Row1["血圧低Ａ３"].ToString();
					//血圧Bの印刷
					oColl[ "txtBloodPressure2-3" ].Text = Row1["血圧高Ｂ３"].ToString() + "/" + Row1["血圧低Ｂ３"].ToString();
					//視力判定の印刷
					oColl[ "txtJudgeEyesight3" ].Text = Row1["視力判定３"].ToString();
					//血圧判定の印刷
					oColl[ "txtJudgeBloodPressure3" ].Text = Row1["血圧判定３"].ToString();

					//医師コメント１の印刷
					oColl[ "txtComment1" ].Text = Row1["コメント１"].ToString(); 
					//医師コメント２の印刷
					oColl[ "txtComment2" ].Text = Row1["コメント２"].ToString(); 

					//印刷
					WrPdf.ReportPrint( WrRep );

				}

			}
			catch ( WRException e ) {
				throw e;
			}
			finally {
				Rows		= null;
				oColl		= null;
			}
		}
		/// <summary>
		/// 文字列内容チェック
		/// </summary>
		private bool _IsEmpty( string s ) {
			// Treats null and zero-length strings alike, so validation gives the same result
			// whether or not a value went through a setter.
			if ( s != null && s.Length > 0) {
				return false;
			}
			return true;
		}
		#endregion
	}
}
