' Stand-in for Milestones Professional, the charting program whose documents the add-in opens with
' GetObject(path) to save their pages as images. GetObject here takes the place of the runtime's (which cannot
' reach a COM server under Mono) for the add-in's calls. A document is a text file with one line per page;
' SaveBitmap writes a blank PNG for the current page to the path given.
Namespace QuasaVia

    Public Module MilestonesProfessional
        Public Function GetObject(PathName As String) As Object
            Return New MilestonesDocument(PathName)
        End Function
    End Module

    Public Class MilestonesDocument
        Private ReadOnly pages As String()
        Private closed As Boolean

        Public Sub New(pathName As String)
            pages = IO.File.ReadAllLines(pathName)
        End Sub

        Public Sub SetInternetPublishingOptions(ParamArray options As Object())
        End Sub

        Public Function GetNumberOfPages() As Integer
            Return pages.Length
        End Function

        ' Every page's placeholder is the same blank image.
        Public Sub SetCurrentPage(page As Integer)
        End Sub

        Public Sub SaveBitmap(fileName As String)
            Using bmp As New System.Drawing.Bitmap(1100, 850)
                Using g = System.Drawing.Graphics.FromImage(bmp)
                    g.Clear(System.Drawing.Color.White)
                End Using
                bmp.Save(fileName, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        End Sub

        ' Like the program's, a document closes once; closing it again fails.
        Public Sub Close(saveOption As String)
            If closed Then Throw New System.Runtime.InteropServices.COMException("The document is already closed.")
            closed = True
        End Sub
    End Class

End Namespace
