Namespace Global.a3stitchsupport

    ''' <summary>
    ''' A job for the PDF tool (PdfTool.exe beside the program): SaveAndGetPathToJob writes it as
    ''' job.xml into a folder of its own, Execute runs the tool on that folder, waits for it and
    ''' reads back the result files and the ErrorCode that the tool wrote into job.xml.
    ''' </summary>
    Public Class clsPdfTask

        Public Task As String = ""
        Public TargetFolder As String = ""
        Public TargetFilename As String = ""
        Public ErrorCode As String = "0"
        Public Files As New List(Of String)
        Public Options As New List(Of String)
        Public Results As New List(Of String)

        Public Sub AddFile(ByVal strFilename As String)
            Files.Add(strFilename)
        End Sub

        Public Sub AddOption(ByVal strOption As String)
            Options.Add(strOption)
        End Sub

        Public ReadOnly Property ResultCount() As Integer
            Get
                Return Results.Count
            End Get
        End Property

        Public Function GetResult(ByVal iIndex As Integer) As String
            Return Results(iIndex)
        End Function

        Public Function SaveAndGetPathToJob() As String
            Dim strJobPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString)
            IO.Directory.CreateDirectory(strJobPath)
            Using sw As New IO.StreamWriter(IO.Path.Combine(strJobPath, "job.xml"), False)
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(clsPdfTask))
                serializer.Serialize(sw, Me)
            End Using
            Return strJobPath
        End Function

        Public Function Execute(ByVal strJobPath As String) As Int64
            Dim psi As New ProcessStartInfo(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PdfTool.exe"), """" & strJobPath & """")
            psi.UseShellExecute = False
            psi.CreateNoWindow = True
            Dim lExitCode As Int64
            Using p As Process = Process.Start(psi)
                p.WaitForExit()
                lExitCode = p.ExitCode
            End Using

            Using sr As New IO.StreamReader(IO.Path.Combine(strJobPath, "job.xml"))
                Dim serializer As New Xml.Serialization.XmlSerializer(GetType(clsPdfTask))
                Dim aDone As clsPdfTask = CType(serializer.Deserialize(sr), clsPdfTask)
                Me.Results = aDone.Results
                Me.ErrorCode = aDone.ErrorCode
            End Using
            Return lExitCode
        End Function

    End Class

End Namespace
