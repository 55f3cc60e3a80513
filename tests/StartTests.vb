Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub TheApplicationOpensTheMainFormWithStepOneShown()
        Using Main As Form = StartMainForm()
            Assert.Equal("IncredEscape - Incredimail Mail Export Tool", Main.Text)
            Assert.True(Part(Main, "SearchIM").Enabled)
            Assert.False(Part(Main, "ChooseData").Enabled)
            Assert.False(Part(Main, "ExpEML").Enabled)
            Dim Shapes As Control = Part(Main, "ShapeContainer1")
            Using Picture As New Bitmap(Shapes.Width, Shapes.Height)
                Shapes.DrawToBitmap(Picture, New Rectangle(Point.Empty, Shapes.Size))
                ' Just below the Search button lies the green "Step 1" shape.
                Dim UnderSearch As Color = Picture.GetPixel(48, 295)
                Assert.True(UnderSearch.G > 100 And UnderSearch.R < 50 And UnderSearch.B < 50, UnderSearch.ToString())
            End Using
        End Using
    End Sub
End Class
