using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading.Tasks;
using Xunit;

namespace Sample.Tests
{
	/// <summary>
	/// The site as start.sh serves it, on the rows of TestData.sql.
	/// </summary>
	public class SiteTests
	{
		/// <summary>
		/// Redirects are not followed, so the 302 and its Location header reach the tests instead
		/// of the page it names.
		/// </summary>
		private static readonly HttpClient Client = new HttpClient( new HttpClientHandler { AllowAutoRedirect = false } ) {
			BaseAddress = new Uri( "http://127.0.0.1:8080/" )
		};

		private static async Task<Uri> Redirect( string query ) {
			HttpResponseMessage res = await Client.GetAsync( "WebForm1.aspx?" + query );
			Assert.Equal( HttpStatusCode.Found, res.StatusCode );
			return res.Headers.Location;
		}

		/// <summary>
		/// The pages of the PDF that the redirect names, as pdftotext reads them, white space folded.
		/// </summary>
		private static async Task<string[]> PdfPages( Task<Uri> redirect ) {
			string file = Path.GetTempFileName();
			File.WriteAllBytes( file, await Client.GetByteArrayAsync( await redirect ) );
			ProcessStartInfo info = new ProcessStartInfo( "pdftotext", file + " -" ) {
				UseShellExecute = false, RedirectStandardOutput = true, StandardOutputEncoding = Encoding.UTF8
			};
			using ( Process p = Process.Start( info ) ) {
				// pdftotext ends each page with a form feed, so splitting leaves an empty last
				// piece that the next line drops; for example, two pages give three pieces and
				// Take keeps two.
				string[] pages = p.StandardOutput.ReadToEnd().Split( '\f' );
				return pages.Take( pages.Length - 1 ).Select( page => Regex.Replace( page, "\\s+", " " ) ).ToArray();
			}
		}

		[Fact]
		public async Task ReferenceScreenShowsCallerAndExaminationYears() {
			string html = await Client.GetStringAsync( "WebForm1.aspx" );
			Assert.Contains( "value=\"127.0.0.1\" name=\"FileName\"", html );
			Assert.Matches( "<option value=\"K1\">2020</option>\\s*<option value=\"K2\">2021</option>\\s*<option value=\"K3\">2022</option>", html );
		}

		[Fact]
		public async Task MissingParametersRedirectToParamErr() {
			Assert.EndsWith( "/ParamErr.htm", ( await Redirect( "TYPE=1&FILENAME=f&CODE1=K1" ) ).OriginalString );
			Assert.EndsWith( "/ParamErr.htm", ( await Redirect( "TYPE=2&FILENAME=f&FISCALYEAR=2021&CODE1=K2&CODE3=K3" ) ).OriginalString );
			Assert.Equal( HttpStatusCode.OK, ( await Client.GetAsync( "ParamErr.htm" ) ).StatusCode );
		}

		[Fact]
		public async Task EmployeeListPagesBy26RowsAndDepartment() {
			// This task is awaited twice, once for the file name and once inside PdfPages; a
			// finished task yields the same Uri again without a second request.
			Task<Uri> pdf = Redirect( "TYPE=1&FILENAME=list.2020&FISCALYEAR=2020&CODE1=K1" );
			Assert.EndsWith( "/list_2020.PDF", ( await pdf ).OriginalString );
			string[] pages = await PdfPages( pdf );

			Assert.Equal( 3, pages.Length );
			Assert.Contains( "txtFiscalYear: 2020", pages[0] );
			Assert.Contains( "txtSecName: 総務部", pages[0] );
			// The birth date goes through ToShortDateString, so the expected text follows the
			// current culture's short date format.
			Assert.Contains( "Data01: E01 社員1 しゃいん1 A 男 " + new DateTime( 1980, 1, 2 ).ToShortDateString(), pages[0] );
			Assert.Contains( "Data02: E02 社員2 しゃいん2 A 女", pages[0] );
			Assert.Contains( "社員26", pages[0] );
			Assert.Contains( "numCount: 26", pages[0] );
			Assert.DoesNotContain( "社員27", pages[0] );
			Assert.Contains( "numCount: 4", pages[1] );
			Assert.Contains( "社員30", pages[1] );
			Assert.Contains( "txtSecName: 営業部", pages[2] );
			Assert.Contains( "numCount: 3", pages[2] );
			Assert.Contains( "社員33", pages[2] );

			// A year and code with no rows must still give a PDF with exactly one page, and that
			// page holds no data rows.
			pages = await PdfPages( Redirect( "TYPE=1&FILENAME=none&FISCALYEAR=2023&CODE1=K4" ) );
			Assert.DoesNotContain( "Data01", pages.Single() );
		}

		[Fact]
		public async Task ThreeExaminationsGiveAPageForEachExaminee() {
			string[] pages = await PdfPages( Redirect( "TYPE=2&FILENAME=three&FISCALYEAR=2021&CODE1=K2&CODE2=K1&CODE3=K3" ) );
			Assert.Equal( 2, pages.Length );
			Assert.Contains( "txtUserName: 社員31", pages[0] );
			Assert.Contains( "numHeight1: 171.5", pages[0] );
			Assert.Contains( "numHeight2: 160.5", pages[0] );
			Assert.Contains( "numHeight3: 181.5", pages[0] );
			Assert.Contains( "txtComment1: 二回目", pages[0] );
			Assert.Contains( "txtComment2: 初回", pages[0] );
			Assert.Contains( "txtUserName: 社員32", pages[1] );

			pages = await PdfPages( Redirect( "TYPE=2&FILENAME=two&FISCALYEAR=2021&CODE1=K2&CODE2=K1" ) );
			Assert.Equal( 2, pages.Length );
			Assert.Contains( "numHeight2: 160.5", pages[1] );
			// With only two examinations, the third column's number reads 0 and its text fields
			// are empty, so their labels run together.
			Assert.Contains( "numHeight3: 0", pages[1] );
			Assert.Contains( "txtJudgeEyesight3: txtJudgeBloodPressure3:", pages[1] );
		}
	}
}
