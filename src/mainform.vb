' Collects one day's packing, order slip and general shipment records from MySQL, shapes them into
' rows for the fm_genuine table, and saves them as CSV files or inserts them through SSHModule.
' The date picker mcDate drives every query, and it is locked once loading starts so that the
' loaded grids all refer to one date. Packing data goes from the pack searches into dgvPack, where
' multi-serial rows are split into single-serial rows. Slip data goes into dgvState, and
' conversion keeps only the packing rows that no slip row claims. The general path fills dgvNormal
' from one recursive query or from rows already saved, and both result grids share the same
' 19-column layout as the CSV header and the INSERT.
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient

Public Class mainform
    ''' <summary>
    ''' Set only by Pack_MAXDataExist and Pack_ALTODataExist; btnPack_Click clears both before the
    ''' checks and runs the searches when at least one of them is True.
    ''' </summary>
    Private MAX_Exist As Boolean = False
    Private ALTO_Exist As Boolean = False
    ''' <summary>
    ''' PackOk and StateOk record that dgvPack and dgvState hold data for the current date.
    ''' Conversion requires both, and a failed load re-enables mcDate only when both are False, so
    ''' the date cannot change under a grid that is already loaded.
    ''' </summary>
    Private PackOk As Boolean = False
    Private StateOk As Boolean = False
    ''' <summary>
    ''' Set after a conversion and cleared by btnReset_Click.
    ''' </summary>
    Private ConverOk As Boolean = False
    ''' <summary>
    ''' Scratch values for the packing row that Pack_CountCheck is expanding; they are emptied after
    ''' each expansion.
    ''' </summary>
    Private PackCode As String = String.Empty
    Private PackDate As String = String.Empty
    ''' <summary>
    ''' Column counts used to cut the flat query result arrays into rows: 5 for both packing
    ''' searches, 3 for the slip search, 19 for the general query and the read-back of saved rows.
    ''' Changing a SELECT list requires changing the matching constant.
    ''' </summary>
    Const PColCount As Byte = 5
    Const SColCount As Byte = 3
    Const NcolCount As Byte = 19
    Private Sub mainform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "WELNODEX Authentication Register Program Ver 1.0.0"
    End Sub

    ''' <summary>
    ''' Loads the packing grid for the selected date: the existence checks run first, then both
    ''' searches, then the split of multi-serial rows.
    ''' </summary>
    Private Sub btnPack_Click(sender As Object, e As EventArgs) Handles btnPack.Click
        lbwait2.Visible = True
        lbwait2.Refresh()
        mcDate.Enabled = False
        dgvPack.Rows.Clear()
        PackOk = False
        MAX_Exist = False
        ALTO_Exist = False

        Call Pack_MAXDataExist()
        Call Pack_ALTODataExist()

        ' Neither kind of packing row exists for the date, so nothing is searched and PackOk stays
        ' False.
        If Not MAX_Exist And Not ALTO_Exist Then
            MsgBox("저장할 데이터가 존재하지 않습니다.", MsgBoxStyle.Exclamation)
            ' PackOk was just cleared, so here the date is re-enabled only if no slip data is
            ' loaded either.
            If Not PackOk And Not StateOk Then
                mcDate.Enabled = True
            End If

        Else
            ' MAX rows are added before ALTO rows. Pack_CountCheck has to run after both searches
            ' because it expands rows from either source.
            Call Pack_MAXDataSearch()
            Call Pack_ALTODataSearch()
            Call Pack_CountCheck()
            PackOk = True
        End If

        lbwait2.Visible = False
        lbwait2.Refresh()

    End Sub
    ''' <summary>
    ''' Replaces every packing row whose count (column 3) is above 1 with one row per serial found
    ''' in its "/"-separated serial list (column 2). Each new row has count 1 and its own production
    ''' date.
    ''' </summary>
    Private Sub Pack_CountCheck()
        ' The last data row is Count - 2. The code elsewhere treats Count = 1 as an empty grid, so
        ' the final row is the grid's blank entry row.
        Dim PackRCntP As Integer = dgvPack.Rows.Count - 2
        ' The loop walks bottom-up so that RemoveAt on the current row and the rows appended at
        ' the end leave every row not yet visited at the same index. The bound is fixed at the
        ' start, so appended rows are never revisited.
        For RCntP As Integer = PackRCntP To 0 Step -1
            ' Val reads the count cell as a number. Rows with a count of 1 keep the production
            ' date from their search join.
            If Val(dgvPack.Rows(RCntP).Cells(3).Value) > 1 Then
                PackCode = dgvPack.Rows(RCntP).Cells(0).Value.ToString
                PackDate = dgvPack.Rows(RCntP).Cells(1).Value.ToString
                Dim Packing_SN_M As String = dgvPack.Rows(RCntP).Cells(2).Value.ToString
                ' UBound of the split gives the number of slashes. For "A/B/C" it is 2, so the
                ' loop below runs three times.
                Dim Packing_SN_Len_M As Integer = UBound(Split(Packing_SN_M, "/"))
                ' The loop counts down but always takes the serial in front of the first "/", so
                ' serials are appended in their original order. For "A/B/C": index 2 gives A and
                ' leaves "B/C", index 1 gives B and leaves "C", and index 0 takes the remaining
                ' "C" whole.
                For Pack_Len_M As Integer = Packing_SN_Len_M To 0 Step -1
                    Dim PSN As String
                    If Pack_Len_M = 0 Then
                        PSN = Packing_SN_M
                    Else
                        PSN = Mid(Packing_SN_M, 1, InStr(Packing_SN_M, "/") - 1)
                        Packing_SN_M = Mid(Packing_SN_M, InStr(Packing_SN_M, "/") + 1, Packing_SN_M.Length)
                    End If
                    Dim DBSearchP As String = String.Empty
                    ' Serials starting with 5 take their production date from telranorNonTDTbl. All
                    ' others take it from telranorCartridgeTbl.
                    If Mid(PSN, 1, 1) = 5 Then
                        DBSearchP = "SELECT date(P3_DateTime) FROM telranorTesterDB.telranorNonTDTbl WHERE Product_SN = '" & MySqlHelper.EscapeString(PSN) & "'"
                    Else
                        DBSearchP = "SELECT date(P3_DateTime) FROM telranorTesterDB.telranorCartridgeTbl WHERE Product_SN = '" & MySqlHelper.EscapeString(PSN) & "'"
                    End If
                    ' A serial with no production record gets an empty date, saved later as NULL.
                    Dim SubDate As String = If(mySQLModule.DBQueryScalar(DBSearchP), String.Empty)
                    ' The new row repeats the parent's packing code and date, with count 1 and the
                    ' serial's production date in column 4.
                    dgvPack.Rows.Add(PackCode, PackDate, PSN, 1, SubDate)
                Next Pack_Len_M
                ' The parent row is removed only after its serials have been appended.
                dgvPack.Rows.RemoveAt(RCntP)
                PackCode = String.Empty
                PackDate = String.Empty
            End If
        Next RCntP
    End Sub
    ''' <summary>
    ''' Adds the ALTO packing rows for the selected date to dgvPack as five columns: packing code,
    ''' packing date, serial list, count, and the packing code's production date.
    ''' </summary>
    Private Sub Pack_ALTODataSearch()

        ' With "b.P3_DateTime IS NOT NULL", the LEFT JOIN keeps only packing codes that have a
        ' non-TD production record. In LIKE 'null_%' the underscore matches any single character,
        ' so codes starting with "null" plus at least one more character are excluded. The WHERE
        ' clause must stay identical to the one in Pack_ALTODataExist.
        Dim stPackSearchA As String = "SELECT a.PackingCode," &
                                    "date(a.`Data`)," &
                                    "a.Alto_Serial," &
                                    "a.Alto_Cnt," &
                                    "date(b.P3_DateTime) " &
                                    "FROM telranorTesterDB.telranorSalesPackingTbl AS a " &
                                    "LEFT JOIN telranorTesterDB.telranorNonTDTbl AS b " &
                                    "ON a.PackingCode = b.Product_SN " &
                                    "WHERE date(a.`Data`) = '" & mcDate.SelectionStart & "'" &
                                          " AND a.PackingCode not like 'null_%'" &
                                          " AND LENGTH(a.PackingCode) = 12" &
                                          " AND b.P3_DateTime IS NOT NULL" &
                                          " AND a.Alto_Serial <> ''"

        ' DBQueryReader returns True on success and fills sqlDataQuery with all values in
        ' row-major order.
        If mySQLModule.DBQueryReader(stPackSearchA) Then
            ' Row count minus one. For example, 15 values divided by PColCount 5 gives 3 rows, so
            ' i runs from 0 to 2.
            Dim dataCnt As Short = (sqlDataQuery.Length / PColCount) - 1
            Dim colCnt As Byte = PColCount - 1
            Dim idx As Short = 0
            For i As Short = 0 To dataCnt
                Dim dataArr(colCnt) As String
                For j As Short = 0 To colCnt
                    dataArr(j) = sqlDataQuery(idx)
                    idx += 1
                Next
                ' Rows.Add with a String array fills the grid cells in column order.
                dgvPack.Rows.Add(dataArr)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Same as Pack_ALTODataSearch, but it reads the MAXIMUM serial and count columns and joins the
    ''' packing code to the cartridge production table.
    ''' </summary>
    Private Sub Pack_MAXDataSearch()

        Dim stPackSearchM As String = "SELECT a.PackingCode," &
                                           "date(a.`Data`)," &
                                           "a.MAXIMUM_SN," &
                                           "a.MAXIMUM_Cnt," &
                                           "date(b.P3_DateTime) " &
                                           "FROM telranorTesterDB.telranorSalesPackingTbl AS a " &
                                           "LEFT JOIN telranorTesterDB.telranorCartridgeTbl AS b " &
                                           "ON a.PackingCode = b.Product_SN " &
                                           "WHERE date(a.`Data`) = '" & mcDate.SelectionStart & "'" &
                                                " AND a.PackingCode not like 'null_%'" &
                                                " AND LENGTH(a.PackingCode) = 12" &
                                                " AND b.P3_DateTime IS NOT NULL" &
                                                " AND a.MAXIMUM_SN <> ''"

        If mySQLModule.DBQueryReader(stPackSearchM) Then
            Dim dataCnt As Short = (sqlDataQuery.Length / PColCount) - 1
            Dim colCnt As Byte = PColCount - 1
            Dim idx As Short = 0
            For i As Short = 0 To dataCnt
                Dim dataArr(colCnt) As String
                For j As Short = 0 To colCnt
                    dataArr(j) = sqlDataQuery(idx)
                    idx += 1
                Next
                dgvPack.Rows.Add(dataArr)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Runs the same filter as Pack_ALTODataSearch with SELECT 1 LIMIT 1 and records whether at
    ''' least one row exists. If the two WHERE clauses drift apart, the check no longer predicts
    ''' what the search returns.
    ''' </summary>
    Private Sub Pack_ALTODataExist()
        Dim stPackCheckA As String = "SELECT 1 FROM telranorTesterDB.telranorSalesPackingTbl AS a " &
                                     "LEFT JOIN telranorTesterDB.telranorNonTDTbl AS b " &
                                     "ON a.PackingCode = b.Product_SN " &
                                     "WHERE date(a.`Data`) = '" & mcDate.SelectionStart & "'" &
                                           " AND a.PackingCode not like 'null_%'" &
                                           " AND LENGTH(a.PackingCode) = 12" &
                                           " AND b.P3_DateTime IS NOT NULL" &
                                           " AND a.Alto_Serial <> ''" & " Limit 1"
        Dim queryAResult As String = mySQLModule.DBQueryScalar(stPackCheckA)

        ' An empty or Nothing scalar means no row matched.
        If String.IsNullOrEmpty(queryAResult) Then
            ALTO_Exist = False
        Else
            ALTO_Exist = True
        End If

    End Sub

    ''' <summary>
    ''' Existence check that mirrors Pack_MAXDataSearch, with the same WHERE clause, setting
    ''' MAX_Exist.
    ''' </summary>
    Private Sub Pack_MAXDataExist()
        Dim stPackCheckM As String = "SELECT 1 FROM telranorTesterDB.telranorSalesPackingTbl AS a " &
                                        "LEFT JOIN telranorTesterDB.telranorCartridgeTbl AS b " &
                                        "ON a.PackingCode = b.Product_SN " &
                                        "WHERE date(a.`Data`) = '" & mcDate.SelectionStart & "'" &
                                                " AND a.PackingCode not like 'null_%'" &
                                                " AND LENGTH(a.PackingCode) = 12" &
                                                " AND b.P3_DateTime IS NOT NULL" &
                                                " AND a.MAXIMUM_SN <> ''" & " Limit 1"
        Dim queryMResult As String = mySQLModule.DBQueryScalar(stPackCheckM)

        If String.IsNullOrEmpty(queryMResult) Then
            MAX_Exist = False
        Else
            MAX_Exist = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the order slips for the selected date into dgvState and sets StateOk only when at
    ''' least one slip exists.
    ''' </summary>
    Private Sub btnState_Click(sender As Object, e As EventArgs) Handles btnState.Click
        lbwait3.Visible = True
        lbwait3.Refresh()
        mcDate.Enabled = False
        dgvState.Rows.Clear()
        StateOk = False
        If State_DataExist() Then
            Call State_DataSearch()
            StateOk = True
        Else
            MsgBox("해당 일자의 전표 데이터가 존재하지 않습니다.", MsgBoxStyle.Exclamation)
            ' StateOk was just cleared, so the date is re-enabled only if no packing data is
            ' loaded.
            If Not PackOk And Not StateOk Then
                mcDate.Enabled = True
            End If
        End If
        lbwait3.Visible = False
        lbwait3.Refresh()
    End Sub
    ''' <summary>
    ''' Returns True when at least one slip row matches the same filter that State_DataSearch uses:
    ''' the selected date, a non-null packing code, and a packing code and serial each of length 12.
    ''' </summary>
    Private Function State_DataExist() As Boolean
        Dim stSCheck As String = "SELECT 1 FROM telranorOrderDB.telranorOrderTbl" &
                                 " WHERE DATE = '" & mcDate.SelectionStart & "'" &
                                       " AND Packing_Code IS NOT NULL" &
                                       " AND LENGTH(Packing_Code) = 12" &
                                       " AND LENGTH(Serial_Number) = 12" &
                                       " Limit 1"
        Dim querySstate As String = mySQLModule.DBQueryScalar(stSCheck)
        If String.IsNullOrEmpty(querySstate) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Fills dgvState with packing code, order code and serial number, three values per row.
    ''' </summary>
    Private Sub State_DataSearch()
        Dim stSearchS As String = "SELECT Packing_Code,Order_Code,Serial_Number FROM telranorOrderDB.telranorOrderTbl" &
                                  " WHERE DATE = '" & mcDate.SelectionStart & "'" &
                                        " AND Packing_Code IS NOT NULL" &
                                        " AND LENGTH(Packing_Code) = 12" &
                                        " AND LENGTH(Serial_Number) = 12"
        If mySQLModule.DBQueryReader(stSearchS) Then
            ' For example, 9 values divided by SColCount 3 gives 3 rows (iS from 0 to 2).
            Dim dataCntS As Short = (sqlDataQuery.Length / SColCount) - 1
            Dim colCntS As Byte = SColCount - 1
            Dim idxS As Short = 0
            For [iS] As Short = 0 To dataCntS
                Dim dataArrS(colCntS) As String
                For jS As Short = 0 To colCntS
                    dataArrS(jS) = sqlDataQuery(idxS)
                    idxS += 1
                Next
                dgvState.Rows.Add(dataArrS)
            Next

        End If

    End Sub

    ''' <summary>
    ''' Builds dgvConver from the packing rows that no order slip claims, looking up each row's
    ''' product code and name from its serial.
    ''' </summary>
    Private Sub btnConversion_Click(sender As Object, e As EventArgs) Handles btnConversion.Click
        lbwait4.Visible = True
        lbwait4.Refresh()
        dgvConver.Rows.Clear()

        ' Both grids must be loaded for the same locked date; otherwise only the warning is shown.
        If PackOk And StateOk Then
            ' Both bounds stop at Count - 2 to skip the blank last row of each grid.
            Dim PackRcntC As Integer = dgvPack.Rows.Count - 2
            Dim stateRcntC As Short = dgvState.Rows.Count - 2
            For rCntC As Integer = 0 To PackRcntC
                Dim stBool As Boolean = True
                ' The scan has no early exit, so every slip row with the same packing code is
                ' hidden, not only the first.
                For RCntC1 As Integer = stateRcntC To 0 Step -1
                    ' Matching compares the packing-code cells (column 0) of the two grids.
                    If dgvPack.Rows(rCntC).Cells(0).Value = dgvState.Rows(RCntC1).Cells(0).Value Then
                        ' A matched slip row is hidden, not removed, so a later packing row with the
                        ' same code, or a second conversion, still finds it.
                        dgvState.Rows(RCntC1).Visible = False
                        stBool = False
                    End If
                Next
                ' Only packing rows with no slip match become conversion rows.
                If stBool Then
                    ' The product is looked up from single characters of the serial in column 2:
                    ' character 1 as ModelNum, character 2 as TypeNum and character 11 as
                    ' ColorNum. For serial "ABCDEFGHIJKL" these are 'A', 'B' and 'K'. Item names
                    ' matching '%장비%' are skipped, and LIMIT 1 takes the first remaining match.
                    Dim dbSelectC1 As String = "SELECT ItemCode,ItemName FROM telranorTesterDB.telranorProdList" &
                                           " WHERE ModelNum = '" & MySqlHelper.EscapeString(Mid(dgvPack.Rows(rCntC).Cells(2).Value, 1, 1)) & "'" &
                                           " AND TypeNum = '" & MySqlHelper.EscapeString(Mid(dgvPack.Rows(rCntC).Cells(2).Value, 2, 1)) & "'" &
                                           " AND ColorNum = '" & MySqlHelper.EscapeString(Mid(dgvPack.Rows(rCntC).Cells(2).Value, 11, 1)) & "'" &
                                           " AND ItemName NOT LIKE '%장비%' LIMIT 1"
                    Dim MCodeC As String = String.Empty
                    Dim MNameC As String = String.Empty
                    ' If no product matches, the code and name stay empty and are later written as
                    ' NULL by btnPSave_Click.
                    If mySQLModule.DBQueryReader(dbSelectC1) Then
                        MCodeC = sqlDataQuery(0)
                        MNameC = sqlDataQuery(1)
                    End If
                    ' The 19 cells follow the CSV header order: model_code and model from the
                    ' lookup, packing_sn from column 0, body_sn from column 2, country_code fixed
                    ' at "0", manufacture_date from the production date in column 4, buy_date from
                    ' the packing date in column 1, and every other cell empty.
                    dgvConver.Rows.Add(String.Empty, MCodeC, MNameC, String.Empty,
                              dgvPack.Rows(rCntC).Cells(0).Value,
                              dgvPack.Rows(rCntC).Cells(2).Value,
                              String.Empty, String.Empty, String.Empty,
                              "0",
                              dgvPack.Rows(rCntC).Cells(4).Value,
                              dgvPack.Rows(rCntC).Cells(1).Value,
                              String.Empty, String.Empty,
                              String.Empty, String.Empty,
                              String.Empty, String.Empty, String.Empty)

                End If
            Next rCntC
            ConverOk = True
        Else
            MsgBox("패킹 데이터 혹은 전표 데이터를 불러오지 않았습니다. 모든 데이터를 불러와 주십시오.", MsgBoxStyle.Exclamation)
        End If
        lbwait4.Visible = False
        lbwait4.Refresh()
    End Sub
    ''' <summary>
    ''' Clears all four grids and the load flags and unlocks the date. MAX_Exist and ALTO_Exist are
    ''' left for the next packing load to reset.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        mcDate.Enabled = True
        dgvPack.Rows.Clear()
        PackOk = False
        dgvState.Rows.Clear()
        StateOk = False
        dgvConver.Rows.Clear()
        ConverOk = False
        dgvNormal.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Writes dgvConver as a CSV file named after the selected date in the AuthData folder.
    ''' </summary>
    Private Sub btncsv_Click(sender As Object, e As EventArgs) Handles btncsv.Click
        Try
            lbsave2.Text = "변환중.."
            lbsave2.Visible = True
            lbsave2.Refresh()
            ' A Count of 1 means only the blank last row is present, so there is nothing to write.
            If dgvConver.Rows.Count = 1 Then
                MsgBox("먼저 데이터를 불러와 주십시오.", MsgBoxStyle.Exclamation)
            Else
                ' Dir returns an empty string when the folder is missing, and MkDir then creates
                ' it under the application's base directory.
                Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory + "\AuthData"
                If Dir(filePath, FileAttribute.Directory) = "" Then
                    MkDir(filePath)
                End If

                ' The date in the file name is mcDate.SelectionStart converted to text. A file
                ' with the same name is overwritten by WriteAllText.
                Dim savePath As String = filePath & "\Auth_P_" & mcDate.SelectionStart & ".csv"
                Dim csvContent As String = String.Empty
                ' The 19 header names must stay in the same order as the dgvConver columns,
                ' because each line joins the cells in grid order.
                Dim header As String = "seq,model_code,model,invoice_number," &
                                   "packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code," &
                                   "manufacture_date,buy_date,sales_store,sales_order_no,order_name," &
                                   "recipient_name,order_hp,order_address,note"

                csvContent = header & vbCrLf

                For i As Integer = 0 To dgvConver.Rows.Count - 2
                    ' Every cell, including the empty seq cell, is converted with ToString and
                    ' passed through EncloseInQuotesIfNeeded.
                    Dim line As String = String.Join(",", dgvConver.Rows(i).Cells.Cast(Of DataGridViewCell).[Select](Function(cell) EncloseInQuotesIfNeeded(cell.Value.ToString())))
                    csvContent += line & vbCrLf
                Next

                ' Encoding.UTF8 makes WriteAllText start the file with a UTF-8 byte order mark.
                File.WriteAllText(savePath, csvContent, Encoding.UTF8)
                MsgBox("변환 완료!", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            ' Any exception from creating the folder, reading a cell or writing the file ends up
            ' here with its message.
            MsgBox(".csv 로 변환하는데 오류가 발생하였습니다." & vbNewLine & ex.Message)
        End Try
        lbsave2.Visible = False
        lbsave2.Refresh()
    End Sub

    ''' <summary>
    ''' Loads the general shipments for the selected shipment date into dgvNormal. Each serial of an
    ''' order gets one row, enriched with its country code, manufacture date and the face and eye
    ''' serials. Unlike the packing and slip loads, this one sets no flag, so a failed load
    ''' re-enables the date only based on PackOk and StateOk.
    ''' </summary>
    Private Sub btnNormal_Click(sender As Object, e As EventArgs) Handles btnNormal.Click
        lbWait.Visible = True
        lbWait.Refresh()
        dgvNormal.Rows.Clear()
        mcDate.Enabled = False
        ' The anchor row takes the text before the first "/" as senu and the text after it as
        ' rest. A rest with a "/" is split the same way again, and a rest with no "/" becomes a
        ' row of its own. A serial without any "/" therefore appears twice, and GROUP BY a.senu
        ' folds the copies into one row. The 19 output columns must match NcolCount and the
        ' dgvNormal columns.
        Dim stNSearch As String = "WITH RECURSIVE Certif AS ( " &
                                  "SELECT ortbl.Order_Code AS orco, ortbl.Account_Name AS acna, ortbl.Orderer_Name AS orna, ortbl.Receiver_Name AS rena, " &
                                  "ortbl.Phone_Number AS phnu, ortbl.Address AS adre, ortbl.Refer AS ref, ortbl.Shipment_Date AS shda, " &
                                  "ortbl.Item_Code AS itco, ortbl.Item_Name AS itna, ortbl.Item_Count AS itcu, ortbl.Invoice_Number AS innu, " &
                                  "ortbl.Packing_Code AS paco, SUBSTRING_INDEX(ortbl.Serial_Number, '/', 1) AS senu, " &
                                  "SUBSTRING(ortbl.Serial_Number, LOCATE('/', ortbl.Serial_Number) + 1) AS rest, 1 AS LEVEL " &
                                  "FROM telranorOrderDB.telranorOrderTbl AS ortbl " &
                                  "WHERE ortbl.Invoice_Number IS NOT NULL AND ortbl.Serial_Number IS NOT NULL " &
                                  "AND LENGTH(ortbl.Serial_Number) > 11 And LEFT(ortbl.Serial_Number,1) < '6' " &
                                  "AND ortbl.Shipment_Date = '" & mcDate.SelectionStart & "' " &
                                  "UNION ALL " &
                                  "SELECT orco, acna, orna, rena, phnu, adre,ref,shda, itco, itna,itcu,innu, paco, SUBSTRING_INDEX(rest, '/', 1), SUBSTRING(rest, LOCATE('/', rest) + 1), LEVEL + 1 " &
                                  "FROM Certif WHERE LOCATE('/', rest) > 0 " &
                                  "UNION ALL " &
                                  "SELECT orco, acna, orna, rena, phnu, adre,ref,shda, itco, itna,itcu,innu, paco, rest AS senu, '', LEVEL + 1 " &
                                  "FROM Certif WHERE LOCATE('/', rest) = 0 AND rest != '' ), " &
                                  "ProdData AS ( " &
                                  "SELECT cart.Product_SN AS prnu, cart.Ct_Abroad AS ctab, DATE_FORMAT(cart.P3_DateTime, '%Y-%m-%d') AS ctdt " &
                                  "FROM telranorTesterDB.telranorCartridgeTbl AS cart WHERE cart.Product_SN IS NOT NULL " &
                                  "UNION ALL " &
                                  "SELECT dev.Product_SN AS denu, dev.Abroad AS deab, DATE_FORMAT(dev.DateTime, '%Y-%m-%d') AS ctdt " &
                                  "FROM telranorTesterDB.telranorDeviceTbl AS dev WHERE dev.Product_SN IS NOT NULL " &
                                  "UNION ALL " &
                                  "SELECT nontd.Product_SN AS nonnu, nontd.Ct_Abroad AS nonab, DATE_FORMAT(nontd.P3_DateTime, '%Y-%m-%d') AS nondt " &
                                  "FROM telranorTesterDB.telranorNonTDTbl AS nontd WHERE nontd.Product_SN IS NOT NULL ) " &
                                  "SELECT '' AS seq, a.itco AS 'model_code', a.itna AS 'model', a.innu AS 'invoice_number', " &
                                  "a.paco AS 'packing_sn', a.senu AS 'body_sn', pdtbl.FaceCart_SN AS 'face_sn', pdtbl.EyeCart_SN AS 'eye_sn', " &
                                  "'' AS 'buy_rental', b.ctab AS 'country_code', b.ctdt AS 'manufacture_date', a.shda AS 'buy_date',  " &
                                  "a.acna AS 'sales_store', a.orco AS 'sales_order_no', a.orna AS 'order_name', a.rena AS 'recipient_name', " &
                                  "a.phnu AS 'order_hp', a.adre AS 'order_address', a.ref AS 'note' " &
                                  "FROM Certif AS a LEFT JOIN prodData AS b ON a.senu = b.prnu " &
                                  "LEFT JOIN telranorTesterDB.telranorProductTbl AS pdtbl ON a.senu = pdtbl.Product_SN " &
                                  "GROUP BY a.senu ORDER BY a.orco;"
        ' False is treated as "no rows for this date".
        If mySQLModule.DBQueryReader(stNSearch) Then
            ' For example, 38 values divided by NcolCount 19 gives 2 rows.
            Dim dataCntN As Short = (sqlDataQuery.Length / NcolCount) - 1
            Dim idxNCnt As Byte = NcolCount - 1
            Dim idx As Short = 0
            For i As Short = 0 To dataCntN
                Dim dataArr(idxNCnt) As String
                For j As Short = 0 To idxNCnt
                    dataArr(j) = sqlDataQuery(idx)
                    idx += 1
                Next
                dgvNormal.Rows.Add(dataArr)
            Next
        Else
            MsgBox("진행한 일반 포장건이 존재하지 않습니다.", MsgBoxStyle.Exclamation)
            If Not PackOk And Not StateOk Then
                mcDate.Enabled = True
            End If
        End If
        lbWait.Visible = False
        lbWait.Refresh()
    End Sub
    ''' <summary>
    ''' Same steps as btncsv_Click, but it writes dgvNormal to the Auth_N_ file.
    ''' </summary>
    Private Sub btnNcsv_Click(sender As Object, e As EventArgs) Handles btnNcsv.Click
        Try
            lbsave.Text = "변환중.."
            lbsave.Visible = True
            lbsave.Refresh()
            If dgvNormal.Rows.Count = 1 Then
                MsgBox("먼저 데이터를 불러와 주십시오.", MsgBoxStyle.Exclamation)
            Else
                Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory + "\AuthData"
                If Dir(filePath, FileAttribute.Directory) = "" Then
                    MkDir(filePath)
                End If

                Dim savePath As String = filePath & "\Auth_N_" & mcDate.SelectionStart & ".csv"
                Dim csvContent As String = String.Empty
                Dim header As String = "seq,model_code,model,invoice_number," &
                                       "packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code," &
                                       "manufacture_date,buy_date,sales_store,sales_order_no,order_name," &
                                       "recipient_name,order_hp,order_address,note"
                csvContent = header & vbCrLf

                For i As Integer = 0 To dgvNormal.Rows.Count - 2
                    Dim line As String = String.Join(",", dgvNormal.Rows(i).Cells.Cast(Of DataGridViewCell).[Select](Function(cell) EncloseInQuotesIfNeeded(cell.Value.ToString())))
                    csvContent += line & vbCrLf
                Next

                File.WriteAllText(savePath, csvContent, Encoding.UTF8)
                MsgBox("변환 완료!", MsgBoxStyle.Information)
            End If

        Catch ex As Exception
            MsgBox(".csv 로 변환하는데 오류가 발생하였습니다." & vbNewLine & ex.Message)
        End Try
        lbsave.Visible = False
        lbsave.Refresh()
    End Sub
    ''' <summary>
    ''' Quotes a CSV field only when it contains a comma or a double quote, doubling any inner
    ''' quotes. For example, a,"b" becomes "a,""b""" while abc is returned unchanged.
    ''' </summary>
    Private Function EncloseInQuotesIfNeeded(ByVal value As String) As String
        If value.Contains(",") OrElse value.Contains("""") Then
            value = value.Replace("""", """""")
            Return $"""{value}"""
        Else
            Return value
        End If
    End Function

    ''' <summary>
    ''' Inserts every data row of dgvNormal into fm_genuine as a single multi-row INSERT sent
    ''' through SSHModule.
    ''' </summary>
    Private Sub btnNSave_Click(sender As Object, e As EventArgs) Handles btnNSave.Click
        lbsave.Text = "저장중.."
        lbsave.Visible = True
        lbsave.Refresh()
        If dgvNormal.Rows.Count = 1 Then
            MsgBox("불러온 데이터가 존재하지 않습니다. 데이터를 먼저 불러와 주십시오.", MsgBoxStyle.Exclamation)
        Else
            Dim stInsertN As String = String.Empty

            For i As Integer = 0 To dgvNormal.Rows.Count - 2
                Dim dgvVal As String = String.Empty
                ' Column 0 (seq) is skipped, so columns 1 to 18 match the 18 names in the INSERT
                ' column list.
                For j As Integer = 1 To dgvNormal.ColumnCount - 1
                    If dgvVal = String.Empty Then
                        ' Empty or whitespace-only cells become an unquoted NULL, and other cells
                        ' are escaped and quoted. A row with only model_code "X" filled gives
                        ' ('X',NULL,NULL,...).
                        If String.IsNullOrWhiteSpace(dgvNormal.Rows(i).Cells(j).Value.ToString) Then
                            dgvVal = "NULL"
                        Else
                            dgvVal = "'" & MySqlHelper.EscapeString(dgvNormal.Rows(i).Cells(j).Value.ToString) & "'"

                        End If
                    Else
                        If String.IsNullOrWhiteSpace(dgvNormal.Rows(i).Cells(j).Value.ToString) Then
                            dgvVal = dgvVal & ",NULL"
                        Else
                            dgvVal = dgvVal & ",'" & MySqlHelper.EscapeString(dgvNormal.Rows(i).Cells(j).Value.ToString) & "'"

                        End If


                    End If
                Next j
                ' Row tuples are joined with a comma and a line break into one VALUES list, so all
                ' rows are sent in a single statement.
                If stInsertN = String.Empty Then
                    stInsertN = "(" & dgvVal & ")"
                Else
                    stInsertN = stInsertN & "," & vbNewLine & "(" & dgvVal & ")"
                End If
            Next i
            stInsertN = "INSERT INTO fm_genuine(model_code,model,invoice_number,packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code,manufacture_date,buy_date,sales_store,sales_order_no,order_name,recipient_name,order_hp,order_address,note) VALUES " & stInsertN

            ' SSHCommand's Boolean result decides between the success and failure messages.
            If SSHModule.SSHCommand(stInsertN) Then
                MsgBox("저장 완료 !", MsgBoxStyle.Information)
            Else
                MsgBox("저장 실패 !", MsgBoxStyle.Critical)
            End If
        End If
        lbsave.Visible = False
        lbsave.Refresh()
    End Sub


    ''' <summary>
    ''' Same as btnNSave_Click, applied to dgvConver, whose columns follow the same 19-column
    ''' layout.
    ''' </summary>
    Private Sub btnPSave_Click(sender As Object, e As EventArgs) Handles btnPSave.Click
        lbsave2.Text = "저장중.."
        lbsave2.Visible = True
        lbsave2.Refresh()
        If dgvConver.Rows.Count = 1 Then
            MsgBox("불러온 데이터가 존재하지 않습니다. 데이터를 먼저 불러와 주십시오.", MsgBoxStyle.Exclamation)
        Else
            Dim stInsertP As String = String.Empty

            For i As Integer = 0 To dgvConver.Rows.Count - 2
                Dim dgvVal As String = String.Empty
                For j As Integer = 1 To dgvConver.ColumnCount - 1
                    If dgvVal = String.Empty Then
                        If String.IsNullOrWhiteSpace(dgvConver.Rows(i).Cells(j).Value.ToString) Then
                            dgvVal = "NULL"
                        Else
                            dgvVal = "'" & MySqlHelper.EscapeString(dgvConver.Rows(i).Cells(j).Value.ToString) & "'"

                        End If
                    Else
                        If String.IsNullOrWhiteSpace(dgvConver.Rows(i).Cells(j).Value.ToString) Then
                            dgvVal = dgvVal & ",NULL"
                        Else
                            dgvVal = dgvVal & ",'" & MySqlHelper.EscapeString(dgvConver.Rows(i).Cells(j).Value.ToString) & "'"

                        End If


                    End If
                Next j
                If stInsertP = String.Empty Then
                    stInsertP = "(" & dgvVal & ")"
                Else
                    stInsertP = stInsertP & "," & vbNewLine & "(" & dgvVal & ")"
                End If
            Next i
            stInsertP = "INSERT INTO fm_genuine(model_code,model,invoice_number,packing_sn,body_sn,face_sn,eye_sn,buy_rental,country_code,manufacture_date,buy_date,sales_store,sales_order_no,order_name,recipient_name,order_hp,order_address,note) VALUES " & stInsertP

            If SSHModule.SSHCommand(stInsertP) Then
                MsgBox("저장 완료 !", MsgBoxStyle.Information)
            Else
                MsgBox("저장 실패 !", MsgBoxStyle.Critical)
            End If
        End If
        lbsave2.Visible = False
        lbsave2.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the fm_genuine rows whose buy_date equals the selected date back into dgvNormal,
    ''' including seq, so 19 columns are read as in btnNormal_Click. It does not lock the date.
    ''' </summary>
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        lbWait.Visible = True
        lbWait.Refresh()
        dgvNormal.Rows.Clear()
        Dim stNSearch As String = "SELECT seq,model_code,model,invoice_number,packing_sn,body_sn,face_sn,eye_sn," &
                                  "buy_rental,country_code,manufacture_date,buy_date,sales_store," &
                                  "sales_order_no,order_name,recipient_name,order_hp,order_address,note " &
                                  "FROM fm_genuine WHERE buy_date = '" & mcDate.SelectionStart & "'"
        ' SSHQueryReader fills SSHModule.sshDataQuery as a flat row-major array, which is cut into
        ' rows in the same way as sqlDataQuery.
        If SSHModule.SSHQueryReader(stNSearch) Then
            Dim dataCntN As Short = (SSHModule.sshDataQuery.Length / NcolCount) - 1
            Dim idxNCnt As Byte = NcolCount - 1
            Dim idx As Short = 0
            For i As Short = 0 To dataCntN
                Dim dataArr(idxNCnt) As String
                For j As Short = 0 To idxNCnt
                    dataArr(j) = SSHModule.sshDataQuery(idx)
                    idx += 1
                Next
                dgvNormal.Rows.Add(dataArr)
            Next
        Else
            MsgBox("등록된 데이터가 존재하지 않습니다.", MsgBoxStyle.Exclamation)
        End If
        lbWait.Visible = False
        lbWait.Refresh()
    End Sub
End Class
