' FormMain's layout as FormMain.resx and FormMain_Load make it.
Public Class FormMainLayoutTests

    ' A control's bounds in the form's client coordinates (the designer fields are Friend, so by Name).
    Private Shared Function Box(ByVal f As Form, ByVal name As String) As Rectangle
        Dim c As Control = f.Controls.Find(name, True)(0)
        Dim r As Rectangle = c.Bounds
        Dim p As Control = c.Parent
        While p IsNot f
            r.Offset(p.Location)
            p = p.Parent
        End While
        Return r
    End Function

    Private Shared Sub AssertInsideAndApart(ByVal f As Form, ByVal boxes As List(Of Rectangle))
        For i As Integer = 0 To boxes.Count - 1
            Assert.True(f.ClientRectangle.Contains(boxes(i)), boxes(i).ToString() & " lies outside the window")
            For j As Integer = i + 1 To boxes.Count - 1
                Assert.False(boxes(i).IntersectsWith(boxes(j)), boxes(i).ToString() & " overlaps " & boxes(j).ToString())
            Next
        Next
    End Sub

    <Fact>
    Public Sub StepButtonsListAndIndicatorsLieInsideTheWindowWithoutOverlapping()
        Using f As New FormMain
            f.GetType().GetMethod("FormMain_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f, EventArgs.Empty})
            Dim shared_ As New List(Of Rectangle) From {Box(f, "lvProgram"), Box(f, "gbRun"), Box(f, "lblInputs"), Box(f, "Label11")}
            ' The eight I/O indicators, placed by Load from lblIO1-4, lblInputs and Label11.
            Dim container As Rectangle = Box(f, "ShapeContainer1")
            For Each oval As Object In CObj(f.Controls.Find("ShapeContainer1", True)(0)).Shapes
                shared_.Add(New Rectangle(container.X + oval.Location.X, container.Y + oval.Location.Y, oval.Size.Width, oval.Size.Height))
            Next
            ' The program view (step buttons, edit group) and the realtime view (immediate buttons, debug) share one area.
            For Each view As String() In {New String() {"gbMotion", "gbOther", "gbProgramFlow", "pnlProgram2"},
                                          New String() {"GroupBox9", "GroupBox2", "gbDebug", "pnlDebug"}}
                Dim boxes As New List(Of Rectangle)(shared_)
                For Each name As String In view
                    Dim group As Control = f.Controls.Find(name, True)(0)
                    If TypeOf group Is Panel Then
                        boxes.Add(Box(f, name))
                    Else
                        For Each c As Control In group.Controls
                            boxes.Add(Box(f, c.Name))
                        Next
                    End If
                Next
                AssertInsideAndApart(f, boxes)
            Next
        End Using
    End Sub

End Class
