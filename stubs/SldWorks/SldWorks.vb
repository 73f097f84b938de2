' Stand-in for the CAD program (SolidWorks), which can't be had here: only the members that
' swviw and swrun call. A document is its file: opening checks that it exists, saving under a
' new name copies it. The host process is SLDWORKS.exe (stubs/SldWorksHost).
Imports System.Runtime.InteropServices

Namespace SldWorks

    <ProgId("Sldworks.Application")>
    Public Class SldWorks
        Public Property Visible As Boolean
        Private workdir As String = ""

        Public Function SetCurrentWorkingDirectory(ByVal dir As String) As Boolean
            workdir = dir
            Return Directory.Exists(dir)
        End Function

        ' Errors: 2 = file not found (swFileNotFoundError). Warnings stay 0.
        Public Function OpenDoc6(ByVal FileName As String, ByVal Type As Integer, ByVal Options As Integer, ByVal Configuration As String, ByRef Errors As Integer, ByRef Warnings As Integer) As Object
            Warnings = 0
            Dim full As String = FullPath(FileName)
            If Not File.Exists(full) Then
                Errors = 2
                Return Nothing
            End If
            Errors = 0
            Journal("OPEN" & vbTab & full)
            Return New ModelDoc2(Me, full, Type)
        End Function

        Friend Function FullPath(ByVal name As String) As String
            If workdir <> "" AndAlso Not Path.IsPathRooted(name) Then Return Path.Combine(workdir, name)
            Return name
        End Function

        ' The host window lists what was opened and saved.
        Friend Shared Sub Journal(ByVal line As String)
            File.AppendAllText(JournalFile, Now.ToString("s") & vbTab & line & Environment.NewLine)
        End Sub

        Public Shared ReadOnly Property JournalFile As String
            Get
                Return Path.Combine(Path.GetTempPath(), "sldworks-standin.log")
            End Get
        End Property
    End Class

    Public Class ModelDoc2
        Private ReadOnly app As SldWorks
        Public ReadOnly PathName As String
        Public ReadOnly DocType As Integer

        Friend Sub New(ByVal owner As SldWorks, ByVal file As String, ByVal type As Integer)
            app = owner
            PathName = file
            DocType = type
        End Sub

        ' Errors: 1 = generic save error (swGenericSaveError).
        Public Function SaveAs4(ByVal Name As String, ByVal Version As Integer, ByVal Options As Integer, ByRef Errors As Integer, ByRef Warnings As Integer) As Boolean
            Warnings = 0
            Try
                Dim dest As String = app.FullPath(Name)
                File.Copy(PathName, dest, True)
                Errors = 0
                SldWorks.Journal("SAVEAS" & vbTab & PathName & vbTab & dest)
                Return True
            Catch ex As Exception
                Errors = 1
                Return False
            End Try
        End Function
    End Class

End Namespace

Namespace swConst
    Public Enum swDocumentTypes_e
        swDocNONE = 0
        swDocPART = 1
        swDocASSEMBLY = 2
        swDocDRAWING = 3
    End Enum

    Public Enum swSaveAsVersion_e
        swSaveAsCurrentVersion = 0
    End Enum
End Namespace
