Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Stand-in for the PDF tool that clsPdfTask runs: reads job.xml from the folder it is given,
''' does the task with Debian's tools (tiffsplit, pdftoppm, img2pdf), and writes the result files
''' and the ErrorCode back into job.xml. The exit code is 0 on success.
''' </summary>
Module PdfTool

    Function Main(ByVal args As String()) As Integer
        Dim strJobFile As String = Path.Combine(args(0), "job.xml")
        Dim serializer As New XmlSerializer(GetType(PdfJob))
        Dim job As PdfJob
        Using sr As New StreamReader(strJobFile)
            job = CType(serializer.Deserialize(sr), PdfJob)
        End Using

        Dim iExitCode As Integer
        Try
            iExitCode = RunTask(job)
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            iExitCode = 1
        End Try

        job.ErrorCode = iExitCode.ToString()
        Using sw As New StreamWriter(strJobFile, False)
            serializer.Serialize(sw, job)
        End Using
        Return iExitCode
    End Function

    Private Function RunTask(ByVal job As PdfJob) As Integer
        Directory.CreateDirectory(job.TargetFolder)
        Dim iExitCode As Integer
        Select Case job.Task
            Case "splittiff"
                ' one file per page: page-aaa.tif, page-aab.tif, ...
                iExitCode = Run("tiffsplit", Quote(job.Files(0)) & " " & Quote(Path.Combine(job.TargetFolder, "page-")))
                job.Results.AddRange(Directory.GetFiles(job.TargetFolder, "page-*.tif"))
            Case "renderall"
                ' options: image format, DPI, JPEG quality
                If job.Options(0) <> "JPG" Then Return 2
                Dim strPrefix As String = Path.Combine(job.TargetFolder, Path.GetFileNameWithoutExtension(job.TargetFilename))
                iExitCode = Run("pdftoppm", "-jpeg -jpegopt quality=" & job.Options(2) & " -r " & job.Options(1) & " " & Quote(job.Files(0)) & " " & Quote(strPrefix))
                job.Results.AddRange(Directory.GetFiles(job.TargetFolder, Path.GetFileName(strPrefix) & "-*.jpg"))
            Case "multimergefromtiff"
                Dim strTarget As String = Path.Combine(job.TargetFolder, job.TargetFilename)
                iExitCode = Run("img2pdf", "-o " & Quote(strTarget) & " " & String.Join(" ", job.Files.ConvertAll(AddressOf Quote)))
                If File.Exists(strTarget) Then job.Results.Add(strTarget)
            Case Else
                Return 2
        End Select
        job.Results.Sort(StringComparer.Ordinal)
        Return iExitCode
    End Function

    Private Function Run(ByVal strProgram As String, ByVal strArguments As String) As Integer
        Dim psi As New ProcessStartInfo(strProgram, strArguments)
        psi.UseShellExecute = False
        Using p As Process = Process.Start(psi)
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    Private Function Quote(ByVal strValue As String) As String
        Return """" & strValue & """"
    End Function

End Module

''' <summary>
''' The job as clsPdfTask writes it.
''' </summary>
<XmlRoot("clsPdfTask")>
Public Class PdfJob
    Public Task As String
    Public TargetFolder As String
    Public TargetFilename As String
    Public ErrorCode As String
    Public Files As New List(Of String)
    Public Options As New List(Of String)
    Public Results As New List(Of String)
End Class
