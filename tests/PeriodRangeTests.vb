''' <summary>The period ranges that every output job's extraction rests on.</summary>
Public Class PeriodRangeTests

    Private Shared Function Ranges(ByVal intDate As Integer, ByVal int期首 As Integer, ByVal int締日 As Integer, Optional ByVal int週開始 As Integer = 1) As NnsComm.cls日付管理
        Dim obj As New NnsComm.cls日付管理 With {.mintStartDate = intDate, .mintEndDate = intDate, .mint期首 = int期首, .mint締日 = int締日, .mint週開始 = int週開始}
        obj.Fnc日付範囲取得()
        obj.Fnc年月範囲取得()
        Return obj
    End Function

    <Fact>
    Public Sub WeekStartsOnTheConfiguredDay()
        Dim obj = Ranges(20261215, 4, 31)          'Tuesday
        Assert.Equal({20261213, 20261219}, {obj.mintStart週日付, obj.mintEnd週日付})
        obj = Ranges(20261215, 4, 31, 3)           'weeks from Tuesday
        Assert.Equal({20261215, 20261221}, {obj.mintStart週日付, obj.mintEnd週日付})
    End Sub

    <Fact>
    Public Sub MonthQuarterAndYearAroundLeapDayWithMonthEndClosing()
        Dim obj = Ranges(20240229, 4, 31)
        Assert.Equal({20240201, 20240229}, {obj.mintStart月日付, obj.mintEnd月日付})
        Assert.Equal({20240101, 20240331}, {obj.mintStart４半日付, obj.mintEnd４半日付})
        Assert.Equal({20230401, 20240331}, {obj.mintStart年日付, obj.mintEnd年日付})
        obj = Ranges(20240401, 4, 31)
        Assert.Equal({20240401, 20240630}, {obj.mintStart４半日付, obj.mintEnd４半日付})
        Assert.Equal({20240401, 20250331}, {obj.mintStart年日付, obj.mintEnd年日付})
    End Sub

    <Fact>
    Public Sub ClosingDayMovesTheMonthAndIsClampedToShortMonths()
        Dim obj = Ranges(20240221, 4, 20)
        Assert.Equal({20240221, 20240320}, {obj.mintStart月日付, obj.mintEnd月日付})
        Assert.Equal({20240321, 20250320}, {Ranges(20240321, 4, 20).mintStart年日付, Ranges(20240321, 4, 20).mintEnd年日付})
        obj = Ranges(20230301, 1, 30)
        Assert.Equal({20230301, 20230330}, {obj.mintStart月日付, obj.mintEnd月日付})
        Assert.Equal({20221231, 20230330}, {obj.mintStart４半日付, obj.mintEnd４半日付})
    End Sub

End Class
