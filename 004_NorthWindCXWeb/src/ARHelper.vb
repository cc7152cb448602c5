' Runs a named report template against a web form's data and delivers the result in one of two
' ways. It either hands the rendered document to a viewer page through session state, or streams
' it as an inline PDF in the current response. The UseActiveXViewer app setting picks the path.
' The Root app setting anchors both the template folder and the viewer URL.
Imports VelreLor.ASPNet.WebForm
Imports VelreLor.Configuration
Imports DataDynamics.ActiveReports
Imports System.Web

Module ARHelper

    Public Const ACTIVEX_VIEWER_ID As String = "__arviewer"

#Region "Public Methods"

    ''' <summary>
    ''' f is late bound, so at run time it must expose Proxy, DataSource, Server, Session and Page;
    ''' any failure while initialising or running the report clears the response, writes an error
    ''' heading, traces the exception and returns.
    ''' </summary>
    Public Sub PdfPrint(ByVal f As Object, ByVal sRptName As String)

        Dim r As New ARPreview
        Dim b As Boolean
        Try

            ' The template folder is the Root setting plus /Reports/Templates, mapped to a
            ' physical path.
            r.Init(f.Proxy, sRptName, f.DataSource, f.Server.MapPath(ConfigurationSettings.AppSettings("Root") & "/Reports/Templates"))
            r.Run(False)

        Catch ex As Exception
            HttpContext.Current.Response.Clear()
            HttpContext.Current.Response.Write("<h1>Error running report:</h1>")
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Return
        End Try


        Try
            ' If the setting cannot be converted by CBool, the Catch falls back to False, so the
            ' PDF branch runs.
            b = CBool(ConfigurationSettings.AppSettings("UseActiveXViewer"))
        Catch ex As Exception
            b = False
        End Try
        Dim out As New System.IO.MemoryStream
        If b = True Then
            r.Document.Save(out, Document.RdfFormat.ARNet)

            out.Seek(0, IO.SeekOrigin.Begin)

            ' A VB array bound is the upper index, so length minus one gives a buffer of exactly
            ' the stream's length.
            Dim b1(CInt(out.Length) - 1) As Byte

            out.Read(b1, 0, CInt(out.Length))

            Dim sRefId As String = Guid.NewGuid.ToString
            ' The serialized report bytes go into session under the shared viewer key, where the
            ' viewer page can read them.
            f.Session(ACTIVEX_VIEWER_ID) = b1

            f.Page.Response.Redirect(ConfigurationSettings.AppSettings("Root") & "/WebModules/Utility/ARViewer.aspx?ReturnReport=" & sRefId)
        Else

            HttpContext.Current.Response.Buffer = True 'Buffer to hold all content into the stream
            HttpContext.Current.Response.ClearContent() 'Clear any HTML that has already been sent
            HttpContext.Current.Response.ClearHeaders() 'Clear previous ClearContent

            Dim pdf As New DataDynamics.ActiveReports.Export.Pdf.PdfExport
            pdf.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Pdf13
            pdf.Export(r.Document, out)

            HttpContext.Current.Response.ContentType = "application/pdf"
            ' Content-Length is taken from the finished stream, so it matches the bytes written
            ' below.
            HttpContext.Current.Response.AddHeader("Content-Length", out.Length.ToString())
            HttpContext.Current.Response.AddHeader("Content-Disposition", "inline; filename=MyPDF.PDF")
            out.Position = 0
            HttpContext.Current.Response.BinaryWrite(out.ToArray)

            ' Ending the response stops the page so no page markup is appended after the PDF
            ' bytes.
            HttpContext.Current.Response.End()
        End If
    End Sub
#End Region

End Module
