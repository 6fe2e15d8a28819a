''' <summary>
''' The save and load jobs on the registration database, through the SSH tunnel.
''' </summary>
Public Class RegistrationTests
    ''' <summary>
    ''' The table's columns in grid order without seq, so index i of a row read here matches grid
    ''' column i+1.
    ''' </summary>
    Private Const Columns As String = "model_code,model,invoice_number,packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code," &
                                      "manufacture_date,buy_date,sales_store,sales_order_no,order_name,recipient_name,order_hp,order_address,note"

    Private Shared Function Saved(buyDate As String) As List(Of String())
        ' Every row of the table is read in body_sn order and then filtered in memory on buy_date,
        ' which is index 10 in Columns.
        Return Driver.Sql("SELECT " & Columns & " FROM welnodex.fm_genuine ORDER BY body_sn").Where(Function(r) r(10) = buyDate).ToList()
    End Function

    <Fact>
    Public Sub GeneralRowsAreSavedWithBlankCellsAsNull()
        Using driver As New Driver()
            driver.PickDate(New Date(2026, 12, 2))
            driver.Press("btnNormal")
            Assert.Equal({"저장 완료 !"}, driver.Press("btnNSave"))
            Dim rows = Saved("2026-12-02")
            ' The four body serials that ShipDay loads into the grid.
            Assert.Equal(4, rows.Count)
            ' A blank grid cell such as buy_rental is stored as NULL and comes back as Nothing;
            ' rows(0) is 110000000211 because it is the lowest body_sn.
            Assert.Equal({"ITEM-11", "MAXIMUM White", "INV-21", "100000000021", "110000000211", "F-211", "E-211", Nothing, "KR", "2026-11-25", "2026-12-02",
                          "Store A", "ORD-21", "Kim", "Lee", "010-1111-2222", "Seoul, Gangnam ""1""", "gift"}, rows(0))
            ' Indexes 8 and 9 are country_code and manufacture_date, both blank for 130000000221
            ' in the grid.
            Assert.Equal({Nothing, Nothing}, rows(3).Skip(8).Take(2))
        End Using
    End Sub

    <Fact>
    Public Sub ConvertedRowsAreSaved()
        Using driver As New Driver()
            driver.Convert(New Date(2026, 12, 1))
            Assert.Equal({"저장 완료 !"}, driver.Press("btnPSave"))
            Dim rows = Saved("2026-12-01")
            ' The four converted rows, in body_sn order.
            Assert.Equal({"110000000011", "130000000023", "510000000021", "520000000022"}, rows.Select(Function(r) r(4)))
            Assert.Equal({"ITEM-11", "MAXIMUM White", Nothing, "100000000001", "110000000011", Nothing, Nothing, Nothing, "0", "2026-11-20", "2026-12-01",
                          Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing}, rows(0))
            ' 520000000022 has no production record.
            Assert.Null(rows(3)(9))
        End Using
    End Sub

    <Fact>
    Public Sub RowsOfTheBuyDateAreLoadedWithTheirSeq()
        Using driver As New Driver()
            ' The seq values are read before the load, in seq order; the grid's first column must
            ' match them one for one.
            Dim seqs = Driver.Sql("SELECT seq FROM welnodex.fm_genuine ORDER BY seq").Select(Function(r) r(0))
            driver.PickDate(New Date(2026, 11, 30))
            Assert.Empty(driver.Press("btnLoad"))
            Dim rows = driver.Rows("dgvNormal")
            Assert.Equal(seqs, rows.Select(Function(r) r(0)))
            ' Skip(1) drops seq so that the row lines up with Columns.
            Assert.Equal({"ITEM-11", "MAXIMUM White", "INV-01", "100000000001", "110000000011", "", "", "", "KR", "2026-11-20", "2026-11-30",
                          "Store A", "ORD-01", "Kim", "Lee", "010-1111-2222", "Seoul", ""}, rows(0).Skip(1))
            ' The second row was saved with no manufacture date.
            Assert.Equal({"", "", "2026-11-30"}, rows(1).Skip(9).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub AnEmptyGridOrADateWithNoRowsGivesItsMessage()
        Using driver As New Driver()
            ' The row count is kept as text; an equal count afterwards shows that neither failed
            ' save inserted anything.
            Dim before = Driver.Sql("SELECT COUNT(*) FROM welnodex.fm_genuine")(0)(0)
            Assert.Equal({"불러온 데이터가 존재하지 않습니다. 데이터를 먼저 불러와 주십시오."}, driver.Press("btnNSave"))
            Assert.Equal({"불러온 데이터가 존재하지 않습니다. 데이터를 먼저 불러와 주십시오."}, driver.Press("btnPSave"))
            Assert.Equal(before, Driver.Sql("SELECT COUNT(*) FROM welnodex.fm_genuine")(0)(0))
            driver.PickDate(New Date(2026, 12, 3))
            Assert.Equal({"등록된 데이터가 존재하지 않습니다."}, driver.Press("btnLoad"))
            Assert.Empty(driver.Rows("dgvNormal"))
        End Using
    End Sub
End Class
