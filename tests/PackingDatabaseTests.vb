Imports System.IO

''' <summary>
''' The seven jobs on the packing and order database, each from its button on mainform.
''' </summary>
Public Class PackingDatabaseTests
    ''' <summary>
    ''' The three days of the seeded data: PackDay has packed rows and slips, ShipDay has general
    ''' shipments, and EmptyDay has nothing for any button to load.
    ''' </summary>
    Private Shared ReadOnly PackDay As New Date(2026, 12, 1)
    Private Shared ReadOnly ShipDay As New Date(2026, 12, 2)
    Private Shared ReadOnly EmptyDay As New Date(2026, 12, 3)

    ''' <summary>
    ''' The program writes its CSV files into an AuthData folder beside the test binaries, named
    ''' Auth_N_ or Auth_P_ followed by the picked date as yyyy-MM-dd.
    ''' </summary>
    Private Shared Function CsvFile(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AuthData", name)
    End Function

    <Fact>
    Public Sub GeneralShipmentsSplitTheirSerialsIntoRows()
        Using driver As New Driver()
            driver.PickDate(ShipDay)
            ' An empty list means the load showed no message box, which is how every successful
            ' load here is told apart from a failed one.
            Assert.Empty(driver.Press("btnNormal"))
            ' Grid columns follow the CSV header order, so index 5 is body_sn, 9 is country_code,
            ' 10 is manufacture_date and 11 is buy_date.
            Dim rows = driver.Rows("dgvNormal")
            ' Three serials of ORD-21 and one of ORD-22; ORD-23's serial starts with 6 and is left out.
            Assert.Equal({"110000000211", "110000000212", "110000000213", "130000000221"}, rows.Select(Function(r) r(5)).OrderBy(Function(s) s))
            ' The address keeps its comma and inner quotes unchanged in the grid; quoting is added
            ' only when the CSV is written.
            Assert.Equal({"", "ITEM-11", "MAXIMUM White", "INV-21", "100000000021", "110000000211", "F-211", "E-211", "", "KR", "2026-11-25", "2026-12-02",
                          "Store A", "ORD-21", "Kim", "Lee", "010-1111-2222", "Seoul, Gangnam ""1""", "gift"}, rows.Single(Function(r) r(5) = "110000000211"))
            ' Serials of one order can carry their own country and manufacture date, so ORD-21's
            ' second serial differs from its first.
            Assert.Equal({"US", "2026-11-26"}, rows.Single(Function(r) r(5) = "110000000212").Skip(9).Take(2))
            ' Missing values show in the grid as empty strings, not Nothing.
            Assert.Equal({"", ""}, rows.Single(Function(r) r(5) = "130000000221").Skip(9).Take(2))
            ' A successful load disables the calendar until btnReset is pressed.
            Assert.False(driver.CalendarEnabled())
        End Using
    End Sub

    <Fact>
    Public Sub PackedRowsOfSeveralSerialsBecomeOneRowEach()
        Using driver As New Driver()
            driver.PickDate(PackDay)
            ' Each serial of a packing, such as the three of 500000000002, becomes its own row
            ' with a count of 1 in the fourth column; a serial with no production date gets an
            ' empty fifth cell.
            Assert.Empty(driver.Press("btnPack"))
            ' 510… and 520… start with 5 and take their date from telranorNonTDTbl, 130… from
            ' telranorCartridgeTbl; the row packed on another day is not there.
            Assert.Equal({({"100000000001", "2026-12-01", "110000000011", "1", "2026-11-20"}),
                          ({"100000000003", "2026-12-01", "110000000031", "1", "2026-11-22"}),
                          ({"500000000002", "2026-12-01", "510000000021", "1", "2026-11-11"}),
                          ({"500000000002", "2026-12-01", "520000000022", "1", ""}),
                          ({"500000000002", "2026-12-01", "130000000023", "1", "2026-11-13"}),
                          ({"100000000005", "2026-12-01", "110000000051", "1", "2026-11-24"}),
                          ({"100000000005", "2026-12-01", "110000000052", "1", "2026-11-24"})}, driver.Rows("dgvPack"))
        End Using
    End Sub

    <Fact>
    Public Sub SlipsOfTheDateAreListed()
        Using driver As New Driver()
            driver.PickDate(PackDay)
            Assert.Empty(driver.Press("btnState"))
            ' A slip row holds the packing serial, the order number and the body serial; only
            ' slips of the picked day are listed.
            Assert.Equal({({"100000000003", "ORD-11", "110000000031"}), ({"100000000005", "ORD-12", "110000000051"})}, driver.Rows("dgvState"))
        End Using
    End Sub

    <Fact>
    Public Sub ConversionDropsPackedRowsWithASlipAndLooksUpTheModel()
        Using driver As New Driver()
            driver.Convert(PackDay)
            ' Of the 7 packed rows, the 3 belonging to 100000000003 and 100000000005 have slips
            ' and are dropped, which leaves 4.
            Dim rows = driver.Rows("dgvConver")
            ' 100000000003 has a slip, and so has 100000000005 for both of its rows. The model goes by
            ' the serial's 1st, 2nd and 11th characters, never an item named 장비.
            Assert.Equal({"", "ITEM-11", "MAXIMUM White", "", "100000000001", "110000000011", "", "", "", "0", "2026-11-20", "2026-12-01",
                          "", "", "", "", "", "", ""}, rows(0))
            ' Worked example: for 510000000021 the 1st, 2nd and 11th characters are 5, 1 and 2,
            ' which gives ITEM-512.
            Assert.Equal({"510000000021 ITEM-512", "520000000022 ITEM-522", "130000000023 ITEM-132"}, rows.Skip(1).Select(Function(r) r(5) & " " & r(1)))
            ' A second press, with the same slips, gives the same rows.
            Assert.Empty(driver.Press("btnConversion"))
            ' Comparing the whole grid after a second press shows that conversion rebuilds the
            ' rows instead of appending to them.
            Assert.Equal(rows, driver.Rows("dgvConver"))
        End Using
    End Sub

    <Fact>
    Public Sub ConversionAsksForBothDataSetsFirst()
        Using driver As New Driver()
            driver.PickDate(PackDay)
            driver.Press("btnPack")
            ' Only the packing data is loaded, so conversion stops with this message and fills
            ' nothing.
            Assert.Equal({"패킹 데이터 혹은 전표 데이터를 불러오지 않았습니다. 모든 데이터를 불러와 주십시오."}, driver.Press("btnConversion"))
            Assert.Empty(driver.Rows("dgvConver"))
        End Using
    End Sub

    <Fact>
    Public Sub GeneralRowsAreWrittenAsCsvWithQuotedCells()
        Using driver As New Driver()
            ' Deleting the file first means the read below can only see a file that this press
            ' wrote.
            File.Delete(CsvFile("Auth_N_2026-12-02.csv"))
            driver.PickDate(ShipDay)
            driver.Press("btnNormal")
            Assert.Equal({"변환 완료!"}, driver.Press("btnNcsv"))
            Dim lines = File.ReadAllLines(CsvFile("Auth_N_2026-12-02.csv"))
            ' The header names all 19 grid columns in order, with seq first.
            Assert.Equal("seq,model_code,model,invoice_number,packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code," &
                         "manufacture_date,buy_date,sales_store,sales_order_no,order_name,recipient_name,order_hp,order_address,note", lines(0))
            ' A cell holding a comma or a quote is wrapped in quotes and its inner quotes are
            ' doubled; the blank seq gives the leading comma.
            Assert.Contains(",ITEM-11,MAXIMUM White,INV-21,100000000021,110000000211,F-211,E-211,,KR,2026-11-25,2026-12-02," &
                            "Store A,ORD-21,Kim,Lee,010-1111-2222,""Seoul, Gangnam """"1"""""",gift", lines)
            ' One header line plus the four rows of ShipDay.
            Assert.Equal(5, lines.Length)
        End Using
    End Sub

    <Fact>
    Public Sub ConvertedRowsAreWrittenAsCsv()
        Using driver As New Driver()
            File.Delete(CsvFile("Auth_P_2026-12-01.csv"))
            driver.Convert(PackDay)
            Assert.Equal({"변환 완료!"}, driver.Press("btncsv"))
            Dim lines = File.ReadAllLines(CsvFile("Auth_P_2026-12-01.csv"))
            ' One header line plus the 4 converted rows that are left once the rows with slips are
            ' dropped.
            Assert.Equal(5, lines.Length)
            ' Empty cells are written as nothing between commas, and unlike the other cells,
            ' country_code is 0 rather than blank.
            Assert.Equal(",ITEM-11,MAXIMUM White,,100000000001,110000000011,,,,0,2026-11-20,2026-12-01,,,,,,,", lines(1))
        End Using
    End Sub

    <Fact>
    Public Sub ResetClearsTheGridsAndFreesTheCalendar()
        Using driver As New Driver()
            driver.Convert(PackDay)
            driver.PickDate(ShipDay)
            ' The loads made by Convert keep the calendar disabled.
            Assert.False(driver.CalendarEnabled())
            driver.Press("btnReset")
            Assert.True(driver.CalendarEnabled())
            Assert.All({"dgvPack", "dgvState", "dgvConver", "dgvNormal"}, Sub(grid) Assert.Empty(driver.Rows(grid)))
        End Using
    End Sub

    <Fact>
    Public Sub ADateWithNoDataOrAnEmptyGridGivesItsMessage()
        Using driver As New Driver()
            driver.PickDate(EmptyDay)
            Assert.Equal({"저장할 데이터가 존재하지 않습니다."}, driver.Press("btnPack"))
            Assert.Equal({"해당 일자의 전표 데이터가 존재하지 않습니다."}, driver.Press("btnState"))
            Assert.Equal({"진행한 일반 포장건이 존재하지 않습니다."}, driver.Press("btnNormal"))
            ' Failed loads leave the calendar enabled.
            Assert.True(driver.CalendarEnabled())
            ' Removing both files first lets the last check prove that neither press wrote a file.
            File.Delete(CsvFile("Auth_N_2026-12-03.csv"))
            File.Delete(CsvFile("Auth_P_2026-12-03.csv"))
            Assert.Equal({"먼저 데이터를 불러와 주십시오."}, driver.Press("btnNcsv"))
            Assert.Equal({"먼저 데이터를 불러와 주십시오."}, driver.Press("btncsv"))
            ' The messages are shown instead of writing files, so no empty CSV is left behind.
            Assert.False(File.Exists(CsvFile("Auth_N_2026-12-03.csv")) OrElse File.Exists(CsvFile("Auth_P_2026-12-03.csv")))
            Assert.All({"dgvPack", "dgvState", "dgvConver", "dgvNormal"}, Sub(grid) Assert.Empty(driver.Rows(grid)))
        End Using
    End Sub
End Class
