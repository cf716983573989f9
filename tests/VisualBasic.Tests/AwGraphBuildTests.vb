Imports Telsano.Graph

Namespace Tests
''' <summary>The rules of part 005's AwGraphBuild that every edition's jobs rest on.</summary>
Public Class AwGraphBuildTests

    Private Shared Function NewBuild() As AwGraphBuild
        Return New AwGraphBuild(New PictureBox With {.Size = New Size(400, 300)})
    End Function

    <Fact>
    Public Sub ValueRangeRejectsAnEmptyRangeAndKeepsTheBaseInside()
        Dim b As AwGraphBuild = NewBuild()
        b.MaxValue = -100.0F
        Assert.Equal(100.0F, b.MaxValue)
        b.BaseValue = 150.0F
        Assert.Equal(0.0F, b.BaseValue)
        b.MaxValue = -50.0F
        Assert.Equal(-50.0F, b.BaseValue)
        b.MinValue = -20.0F
        Assert.Equal(-100.0F, b.MinValue)
        b.MaxValue = 80.0F
        b.MinValue = 10.0F
        Assert.Equal(10.0F, b.BaseValue)
        b.PageBreakInterval = 0
        Assert.Equal(100, b.PageBreakInterval)
    End Sub

    <Fact>
    Public Sub PagesFollowTheLastItemAndNavigationStaysInside()
        Dim b As AwGraphBuild = NewBuild()
        b.PageBreakInterval = 10
        b.SetItemText(24, "last", False)
        Assert.Equal(3, b.PageCount)
        b.SetValue(-1, 0, 5.0F, False)
        b.SetValue(30, 1, 5.0F, False)
        Assert.Equal(3, b.PageCount)
        b.MoveLastPage(False)
        b.MoveNextPage(False)
        Assert.Equal(3, b.CurrentPageNumber)
        b.MovePage(9, False)
        Assert.Equal(3, b.CurrentPageNumber)
        b.MovePage(0, False)
        b.MovePreviousPage(False)
        Assert.Equal(1, b.CurrentPageNumber)
        b.PageBreakInterval = 5
        Assert.Equal(5, b.PageCount)
    End Sub

    <Fact>
    Public Sub DataGrowsPastTheFirstArraysAndASeriesChangeStartsAfresh()
        Dim b As AwGraphBuild = NewBuild()
        b.SeriesCount = 2
        b.SeriesName(1) = "Kept"
        b.SetValue(3, 1, 7.5F, False)
        b.SetValue(20000, 0, -1.0F, False)
        Assert.Equal(7.5F, b.GetValue(3, 1))
        Assert.Equal(-1.0F, b.GetValue(20000, 0))
        Assert.True(Single.IsNaN(b.GetValue(20001, 0)))
        b.SetValue(3, 1, Single.NaN, False)
        Assert.True(Single.IsNaN(b.GetValue(3, 1)))

        b.SeriesCount = 3
        Assert.Equal("Kept", b.SeriesName(1))
        Assert.Equal("Series3", b.SeriesName(2))
        Assert.Equal(1, b.PageCount)
        Assert.Equal(0, b.LastItemIndex)
    End Sub
End Class
End Namespace
