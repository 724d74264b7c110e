' Plain stand-in for the Excel host program: opens a workbook file and reads its sheet names.
' An .xlsx (or other zip workbook) is read from xl/workbook.xml; any other file is handed to
' ExcelDataReader, which reads .xls.
Namespace Microsoft.Office.Interop.Excel

    Public Class Workbooks
        Private ReadOnly _application As Application

        Friend Sub New(application As Application)
            _application = application
        End Sub

        Public Function Open(Filename As String) As Workbook
            Dim names As List(Of String)
            Using stream As FileStream = File.OpenRead(Filename)
                If stream.ReadByte() = &H50 AndAlso stream.ReadByte() = &H4B Then
                    stream.Position = 0
                    names = ZipSheetNames(stream)
                Else
                    stream.Position = 0
                    names = BinarySheetNames(stream)
                End If
            End Using
            Dim book As New Workbook(_application, names)
            _application.ActiveWorkbook = book
            Return book
        End Function

        ''' <summary>The sheets in workbook order, as xl/workbook.xml lists them.</summary>
        Private Shared Function ZipSheetNames(stream As Stream) As List(Of String)
            Using zip As New ZipArchive(stream, ZipArchiveMode.Read)
                Using part As Stream = zip.GetEntry("xl/workbook.xml").Open()
                    Return XDocument.Load(part).Descendants().
                        Where(Function(x) x.Name.LocalName = "sheet").
                        Select(Function(x) CStr(x.Attribute("name"))).ToList()
                End Using
            End Using
        End Function

        Private Shared Function BinarySheetNames(stream As Stream) As List(Of String)
            Dim names As New List(Of String)
            Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do
                    names.Add(reader.Name)
                Loop While reader.NextResult()
            End Using
            Return names
        End Function
    End Class

End Namespace
