' Draws a strip of page blocks on a form with PowerPacks shapes and turns clicks on it into a
' selected index on the owning form. The constructor places a white, black-bordered box inside a
' shape container. AddPage lays blue rectangles over that box and stores them in a list. The
' list's order gives the index that highlighting and click selection use, and ClearPages empties
' it, so indexes restart at zero.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing

Public Class cTOCGraphic
    Dim mXLocation As Integer
    Dim mYLocation As Integer
    Dim mWidth As Integer
    Dim mHeight As Integer
    Dim mPages As Integer
    Dim mPageArray As New ArrayList
    Dim mForm As FormShowTOC
    Dim WithEvents mDriveBox As New RectangleShape
    Dim mPageWidth As Integer
    Dim WithEvents mContainer As ShapeContainer

    Public Sub New(ByVal form As Form, ByVal xLocation As Integer, ByVal yLocation As Integer, ByVal width As Integer, ByVal height As Integer, ByVal pages As Integer)
        mXLocation = xLocation
        mYLocation = yLocation
        mWidth = width
        mHeight = height
        mPages = pages
        mForm = form
        mContainer = New ShapeContainer

        ' The inner width, minus a 2-pixel border, is split into 85 slots, and CInt rounds the
        ' result: width 372 gives 370/85 = 4.35, so 4.
        mPageWidth = CInt((mWidth - 2) / 85)
        ' The box is resized to fit exactly the given page count of slots plus the border, for
        ' example 4*85+2 = 342.
        mWidth = mPageWidth * mPages + 2
        form.Controls.Add(mContainer)
        mContainer.Location = New Point(0, 0)
        mContainer.Margin = New System.Windows.Forms.Padding(0)
        mContainer.Size = New System.Drawing.Size(388, 358)
        mContainer.TabIndex = 2
        mContainer.TabStop = False

        mDriveBox = New RectangleShape(mContainer)
        mDriveBox.Location = New Point(mXLocation, mYLocation)
        mDriveBox.Width = mWidth
        mDriveBox.Height = mHeight
        mDriveBox.BackColor = Color.White
        mDriveBox.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        mDriveBox.BorderColor = Color.Black
    End Sub

    Public Sub AddPage(ByVal start As Integer, ByVal size As Integer)
        Dim newpage As New RectangleShape(mContainer)

        ' The start value counts from 1, so start 3 with slot width 4 puts the block at mXLocation
        ' + 8 + 1.
        newpage.Location = New Point(mXLocation + (start - 1) * mPageWidth + 1, mYLocation + 1)
        newpage.Width = mPageWidth * size
        newpage.Height = mHeight - 2
        newpage.BackColor = Color.Blue
        newpage.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        newpage.BorderColor = Color.White
        ' This keeps the page block drawn above the box.
        newpage.BringToFront()
        mPageArray.Add(newpage)
    End Sub

    Public Sub ClearHighlighted()
        Dim idx As Integer
        For idx = 0 To mPageArray.Count - 1
            DirectCast(mPageArray(idx), RectangleShape).BackColor = Color.Blue
        Next
    End Sub

    Public Sub HighlightPage(ByVal page As Integer)
        ' The page argument is a zero-based position in the list, in the order AddPage was called,
        ' not a start slot.
        DirectCast(mPageArray(page), RectangleShape).BackColor = Color.BurlyWood
    End Sub

    Public Sub ClearPages()
        Dim idx As Integer
        For idx = 0 To mPageArray.Count - 1
            DirectCast(mPageArray(idx), RectangleShape).Dispose()
        Next
        mPageArray.Clear()
    End Sub

    Sub Clicked(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mContainer.Click
        Dim idx As Integer
        ' The selection is cleared first, and only the X coordinate is tested. If several blocks
        ' cover the click, the last one matched is selected.
        mForm.SelectIndex(-1)
        For idx = 0 To mPageArray.Count - 1
            If e.X >= DirectCast(mPageArray(idx), RectangleShape).Location.X And e.X < DirectCast(mPageArray(idx), RectangleShape).Location.X + DirectCast(mPageArray(idx), RectangleShape).Width Then mForm.SelectIndex(idx)
        Next
    End Sub

End Class
