<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class mainform
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainform))
        Me.dgvPack = New System.Windows.Forms.DataGridView()
        Me.dfp_code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_buydate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_count = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_proddate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPack = New System.Windows.Forms.Button()
        Me.mcDate = New System.Windows.Forms.MonthCalendar()
        Me.dgvState = New System.Windows.Forms.DataGridView()
        Me.dfs_code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfs_state = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfs_serial = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnState = New System.Windows.Forms.Button()
        Me.dgvConver = New System.Windows.Forms.DataGridView()
        Me.dfp_seq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_model_code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_invoice_number = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_packing_sn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_body_sn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_face_sn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_eye_sn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_buy_rental = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_country_code = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_manufacture_date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_buy_date = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_sales_store = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_sales_order_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_order_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_recipient_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_order_hp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_order_address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfp_note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnConversion = New System.Windows.Forms.Button()
        Me.btncsv = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.dgvNormal = New System.Windows.Forms.DataGridView()
        Me.dfn_Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_modelc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_modeln = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_inv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_pack = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_body = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_face = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_eye = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_buyrental = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_country = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_manDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_buyDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_store = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_order = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_recipname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_phone = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_address = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dfn_note = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnNormal = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnNcsv = New System.Windows.Forms.Button()
        Me.btnNSave = New System.Windows.Forms.Button()
        Me.btnPSave = New System.Windows.Forms.Button()
        Me.lbWait = New System.Windows.Forms.Label()
        Me.lbwait2 = New System.Windows.Forms.Label()
        Me.lbwait3 = New System.Windows.Forms.Label()
        Me.lbwait4 = New System.Windows.Forms.Label()
        Me.lbsave2 = New System.Windows.Forms.Label()
        Me.lbsave = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        CType(Me.dgvPack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvNormal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvPack
        '
        Me.dgvPack.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPack.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dfp_code, Me.dfp_buydate, Me.dfp_serial, Me.dfp_count, Me.dfp_proddate})
        Me.dgvPack.Location = New System.Drawing.Point(12, 470)
        Me.dgvPack.Name = "dgvPack"
        Me.dgvPack.ReadOnly = True
        Me.dgvPack.RowTemplate.Height = 23
        Me.dgvPack.Size = New System.Drawing.Size(650, 279)
        Me.dgvPack.TabIndex = 0
        '
        'dfp_code
        '
        Me.dfp_code.HeaderText = "패킹코드"
        Me.dfp_code.Name = "dfp_code"
        Me.dfp_code.ReadOnly = True
        Me.dfp_code.Width = 120
        '
        'dfp_buydate
        '
        Me.dfp_buydate.HeaderText = "포장일자"
        Me.dfp_buydate.Name = "dfp_buydate"
        Me.dfp_buydate.ReadOnly = True
        Me.dfp_buydate.Width = 120
        '
        'dfp_serial
        '
        Me.dfp_serial.HeaderText = "시리얼 번호"
        Me.dfp_serial.Name = "dfp_serial"
        Me.dfp_serial.ReadOnly = True
        Me.dfp_serial.Width = 120
        '
        'dfp_count
        '
        Me.dfp_count.HeaderText = "수량"
        Me.dfp_count.Name = "dfp_count"
        Me.dfp_count.ReadOnly = True
        Me.dfp_count.Width = 120
        '
        'dfp_proddate
        '
        Me.dfp_proddate.HeaderText = "제조일자"
        Me.dfp_proddate.Name = "dfp_proddate"
        Me.dfp_proddate.ReadOnly = True
        Me.dfp_proddate.Width = 120
        '
        'btnPack
        '
        Me.btnPack.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnPack.Location = New System.Drawing.Point(244, 405)
        Me.btnPack.Name = "btnPack"
        Me.btnPack.Size = New System.Drawing.Size(220, 54)
        Me.btnPack.TabIndex = 1
        Me.btnPack.Text = "포장 내역"
        Me.btnPack.UseVisualStyleBackColor = True
        '
        'mcDate
        '
        Me.mcDate.Location = New System.Drawing.Point(12, 297)
        Me.mcDate.Name = "mcDate"
        Me.mcDate.TabIndex = 2
        '
        'dgvState
        '
        Me.dgvState.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvState.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dfs_code, Me.dfs_state, Me.dfs_serial})
        Me.dgvState.Location = New System.Drawing.Point(689, 470)
        Me.dgvState.Name = "dgvState"
        Me.dgvState.ReadOnly = True
        Me.dgvState.RowTemplate.Height = 23
        Me.dgvState.Size = New System.Drawing.Size(500, 279)
        Me.dgvState.TabIndex = 3
        '
        'dfs_code
        '
        Me.dfs_code.HeaderText = "패킹코드"
        Me.dfs_code.Name = "dfs_code"
        Me.dfs_code.ReadOnly = True
        Me.dfs_code.Width = 150
        '
        'dfs_state
        '
        Me.dfs_state.HeaderText = "전표코드"
        Me.dfs_state.Name = "dfs_state"
        Me.dfs_state.ReadOnly = True
        Me.dfs_state.Width = 150
        '
        'dfs_serial
        '
        Me.dfs_serial.HeaderText = "시리얼 번호"
        Me.dfs_serial.Name = "dfs_serial"
        Me.dfs_serial.ReadOnly = True
        Me.dfs_serial.Width = 150
        '
        'btnState
        '
        Me.btnState.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnState.Location = New System.Drawing.Point(470, 405)
        Me.btnState.Name = "btnState"
        Me.btnState.Size = New System.Drawing.Size(220, 54)
        Me.btnState.TabIndex = 4
        Me.btnState.Text = "전표 내역 "
        Me.btnState.UseVisualStyleBackColor = True
        '
        'dgvConver
        '
        Me.dgvConver.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConver.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dfp_seq, Me.dfp_model_code, Me.dfp_model, Me.dfp_invoice_number, Me.dfp_packing_sn, Me.dfp_body_sn, Me.dfp_face_sn, Me.dfp_eye_sn, Me.dfp_buy_rental, Me.dfp_country_code, Me.dfp_manufacture_date, Me.dfp_buy_date, Me.dfp_sales_store, Me.dfp_sales_order_no, Me.dfp_order_name, Me.dfp_recipient_name, Me.dfp_order_hp, Me.dfp_order_address, Me.dfp_note})
        Me.dgvConver.Location = New System.Drawing.Point(1222, 470)
        Me.dgvConver.Name = "dgvConver"
        Me.dgvConver.RowTemplate.Height = 23
        Me.dgvConver.Size = New System.Drawing.Size(650, 279)
        Me.dgvConver.TabIndex = 5
        '
        'dfp_seq
        '
        Me.dfp_seq.HeaderText = "seq"
        Me.dfp_seq.Name = "dfp_seq"
        '
        'dfp_model_code
        '
        Me.dfp_model_code.HeaderText = "model_code"
        Me.dfp_model_code.Name = "dfp_model_code"
        '
        'dfp_model
        '
        Me.dfp_model.HeaderText = "model"
        Me.dfp_model.Name = "dfp_model"
        '
        'dfp_invoice_number
        '
        Me.dfp_invoice_number.HeaderText = "invoice_number"
        Me.dfp_invoice_number.Name = "dfp_invoice_number"
        '
        'dfp_packing_sn
        '
        Me.dfp_packing_sn.HeaderText = "packing_sn"
        Me.dfp_packing_sn.Name = "dfp_packing_sn"
        '
        'dfp_body_sn
        '
        Me.dfp_body_sn.HeaderText = "body_sn"
        Me.dfp_body_sn.Name = "dfp_body_sn"
        '
        'dfp_face_sn
        '
        Me.dfp_face_sn.HeaderText = "face_sn"
        Me.dfp_face_sn.Name = "dfp_face_sn"
        '
        'dfp_eye_sn
        '
        Me.dfp_eye_sn.HeaderText = "eye_sn"
        Me.dfp_eye_sn.Name = "dfp_eye_sn"
        '
        'dfp_buy_rental
        '
        Me.dfp_buy_rental.HeaderText = "buy_rental"
        Me.dfp_buy_rental.Name = "dfp_buy_rental"
        '
        'dfp_country_code
        '
        Me.dfp_country_code.HeaderText = "country_code"
        Me.dfp_country_code.Name = "dfp_country_code"
        '
        'dfp_manufacture_date
        '
        Me.dfp_manufacture_date.HeaderText = "manufacture_date"
        Me.dfp_manufacture_date.Name = "dfp_manufacture_date"
        '
        'dfp_buy_date
        '
        Me.dfp_buy_date.HeaderText = "buy_date"
        Me.dfp_buy_date.Name = "dfp_buy_date"
        '
        'dfp_sales_store
        '
        Me.dfp_sales_store.HeaderText = "sales_store"
        Me.dfp_sales_store.Name = "dfp_sales_store"
        '
        'dfp_sales_order_no
        '
        Me.dfp_sales_order_no.HeaderText = "sales_order_no"
        Me.dfp_sales_order_no.Name = "dfp_sales_order_no"
        '
        'dfp_order_name
        '
        Me.dfp_order_name.HeaderText = "order_name"
        Me.dfp_order_name.Name = "dfp_order_name"
        '
        'dfp_recipient_name
        '
        Me.dfp_recipient_name.HeaderText = "recipient_name"
        Me.dfp_recipient_name.Name = "dfp_recipient_name"
        '
        'dfp_order_hp
        '
        Me.dfp_order_hp.HeaderText = "order_hp"
        Me.dfp_order_hp.Name = "dfp_order_hp"
        '
        'dfp_order_address
        '
        Me.dfp_order_address.HeaderText = "order_address"
        Me.dfp_order_address.Name = "dfp_order_address"
        '
        'dfp_note
        '
        Me.dfp_note.HeaderText = "note"
        Me.dfp_note.Name = "dfp_note"
        '
        'btnConversion
        '
        Me.btnConversion.Font = New System.Drawing.Font("함초롬바탕", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnConversion.Location = New System.Drawing.Point(696, 405)
        Me.btnConversion.Name = "btnConversion"
        Me.btnConversion.Size = New System.Drawing.Size(220, 54)
        Me.btnConversion.TabIndex = 6
        Me.btnConversion.Text = "정품인증 데이터로 " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "변환"
        Me.btnConversion.UseVisualStyleBackColor = True
        '
        'btncsv
        '
        Me.btncsv.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btncsv.Location = New System.Drawing.Point(1148, 405)
        Me.btncsv.Name = "btncsv"
        Me.btncsv.Size = New System.Drawing.Size(220, 54)
        Me.btncsv.TabIndex = 7
        Me.btncsv.Text = ".csv 로 변환 (패킹)"
        Me.btncsv.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnReset.Location = New System.Drawing.Point(244, 351)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(220, 54)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "초기화"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'dgvNormal
        '
        Me.dgvNormal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvNormal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dfn_Num, Me.dfn_modelc, Me.dfn_modeln, Me.dfn_inv, Me.dfn_pack, Me.dfn_body, Me.dfn_face, Me.dfn_eye, Me.dfn_buyrental, Me.dfn_country, Me.dfn_manDate, Me.dfn_buyDate, Me.dfn_store, Me.dfn_order, Me.dfn_name, Me.dfn_recipname, Me.dfn_phone, Me.dfn_address, Me.dfn_note})
        Me.dgvNormal.Location = New System.Drawing.Point(12, 12)
        Me.dgvNormal.Name = "dgvNormal"
        Me.dgvNormal.RowTemplate.Height = 23
        Me.dgvNormal.Size = New System.Drawing.Size(1860, 279)
        Me.dgvNormal.TabIndex = 9
        '
        'dfn_Num
        '
        Me.dfn_Num.HeaderText = "순서"
        Me.dfn_Num.Name = "dfn_Num"
        '
        'dfn_modelc
        '
        Me.dfn_modelc.HeaderText = "모델 코드"
        Me.dfn_modelc.Name = "dfn_modelc"
        '
        'dfn_modeln
        '
        Me.dfn_modeln.HeaderText = "모델이름"
        Me.dfn_modeln.Name = "dfn_modeln"
        '
        'dfn_inv
        '
        Me.dfn_inv.HeaderText = "송장번호"
        Me.dfn_inv.Name = "dfn_inv"
        '
        'dfn_pack
        '
        Me.dfn_pack.HeaderText = "패킹코드"
        Me.dfn_pack.Name = "dfn_pack"
        '
        'dfn_body
        '
        Me.dfn_body.HeaderText = "본체코드"
        Me.dfn_body.Name = "dfn_body"
        '
        'dfn_face
        '
        Me.dfn_face.HeaderText = "Face 시리얼"
        Me.dfn_face.Name = "dfn_face"
        '
        'dfn_eye
        '
        Me.dfn_eye.HeaderText = "eye 시리얼"
        Me.dfn_eye.Name = "dfn_eye"
        '
        'dfn_buyrental
        '
        Me.dfn_buyrental.HeaderText = "구매/렌탈"
        Me.dfn_buyrental.Name = "dfn_buyrental"
        '
        'dfn_country
        '
        Me.dfn_country.HeaderText = "국가코드"
        Me.dfn_country.Name = "dfn_country"
        '
        'dfn_manDate
        '
        Me.dfn_manDate.HeaderText = "제조일자"
        Me.dfn_manDate.Name = "dfn_manDate"
        '
        'dfn_buyDate
        '
        Me.dfn_buyDate.HeaderText = "구매일자"
        Me.dfn_buyDate.Name = "dfn_buyDate"
        '
        'dfn_store
        '
        Me.dfn_store.HeaderText = "구매처"
        Me.dfn_store.Name = "dfn_store"
        '
        'dfn_order
        '
        Me.dfn_order.HeaderText = "전표코드"
        Me.dfn_order.Name = "dfn_order"
        '
        'dfn_name
        '
        Me.dfn_name.HeaderText = "구매자"
        Me.dfn_name.Name = "dfn_name"
        '
        'dfn_recipname
        '
        Me.dfn_recipname.HeaderText = "받는자"
        Me.dfn_recipname.Name = "dfn_recipname"
        '
        'dfn_phone
        '
        Me.dfn_phone.HeaderText = "전화번호"
        Me.dfn_phone.Name = "dfn_phone"
        '
        'dfn_address
        '
        Me.dfn_address.HeaderText = "주소"
        Me.dfn_address.Name = "dfn_address"
        '
        'dfn_note
        '
        Me.dfn_note.HeaderText = "비고"
        Me.dfn_note.Name = "dfn_note"
        '
        'btnNormal
        '
        Me.btnNormal.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnNormal.Location = New System.Drawing.Point(244, 297)
        Me.btnNormal.Name = "btnNormal"
        Me.btnNormal.Size = New System.Drawing.Size(220, 54)
        Me.btnNormal.TabIndex = 10
        Me.btnNormal.Text = "일반 포장 내역"
        Me.btnNormal.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1108, 716)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "전표내역"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(584, 716)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "포장내역"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1767, 716)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 12)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "정품 인증 변환"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1777, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "일반 포장 내역"
        '
        'btnNcsv
        '
        Me.btnNcsv.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnNcsv.Location = New System.Drawing.Point(696, 297)
        Me.btnNcsv.Name = "btnNcsv"
        Me.btnNcsv.Size = New System.Drawing.Size(220, 54)
        Me.btnNcsv.TabIndex = 15
        Me.btnNcsv.Text = ".csv 로 변환 (일반)"
        Me.btnNcsv.UseVisualStyleBackColor = True
        '
        'btnNSave
        '
        Me.btnNSave.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnNSave.Location = New System.Drawing.Point(470, 297)
        Me.btnNSave.Name = "btnNSave"
        Me.btnNSave.Size = New System.Drawing.Size(220, 54)
        Me.btnNSave.TabIndex = 16
        Me.btnNSave.Text = "DB저장(일반)"
        Me.btnNSave.UseVisualStyleBackColor = True
        '
        'btnPSave
        '
        Me.btnPSave.Font = New System.Drawing.Font("함초롬바탕", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnPSave.Location = New System.Drawing.Point(922, 405)
        Me.btnPSave.Name = "btnPSave"
        Me.btnPSave.Size = New System.Drawing.Size(220, 54)
        Me.btnPSave.TabIndex = 17
        Me.btnPSave.Text = "DB저장(패킹)"
        Me.btnPSave.UseVisualStyleBackColor = True
        '
        'lbWait
        '
        Me.lbWait.AutoSize = True
        Me.lbWait.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbWait.Location = New System.Drawing.Point(734, 118)
        Me.lbWait.Name = "lbWait"
        Me.lbWait.Size = New System.Drawing.Size(466, 83)
        Me.lbWait.TabIndex = 18
        Me.lbWait.Text = "데이터 처리중.."
        Me.lbWait.Visible = False
        '
        'lbwait2
        '
        Me.lbwait2.AutoSize = True
        Me.lbwait2.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbwait2.Location = New System.Drawing.Point(109, 579)
        Me.lbwait2.Name = "lbwait2"
        Me.lbwait2.Size = New System.Drawing.Size(466, 83)
        Me.lbwait2.TabIndex = 19
        Me.lbwait2.Text = "데이터 처리중.."
        Me.lbwait2.Visible = False
        '
        'lbwait3
        '
        Me.lbwait3.AutoSize = True
        Me.lbwait3.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbwait3.Location = New System.Drawing.Point(707, 579)
        Me.lbwait3.Name = "lbwait3"
        Me.lbwait3.Size = New System.Drawing.Size(466, 83)
        Me.lbwait3.TabIndex = 20
        Me.lbwait3.Text = "데이터 처리중.."
        Me.lbwait3.Visible = False
        '
        'lbwait4
        '
        Me.lbwait4.AutoSize = True
        Me.lbwait4.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbwait4.Location = New System.Drawing.Point(1319, 579)
        Me.lbwait4.Name = "lbwait4"
        Me.lbwait4.Size = New System.Drawing.Size(466, 83)
        Me.lbwait4.TabIndex = 21
        Me.lbwait4.Text = "데이터 처리중.."
        Me.lbwait4.Visible = False
        '
        'lbsave2
        '
        Me.lbsave2.AutoSize = True
        Me.lbsave2.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbsave2.Location = New System.Drawing.Point(1408, 579)
        Me.lbsave2.Name = "lbsave2"
        Me.lbsave2.Size = New System.Drawing.Size(261, 83)
        Me.lbsave2.TabIndex = 22
        Me.lbsave2.Text = "저장중.."
        Me.lbsave2.Visible = False
        '
        'lbsave
        '
        Me.lbsave.AutoSize = True
        Me.lbsave.Font = New System.Drawing.Font("함초롬바탕", 48.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbsave.Location = New System.Drawing.Point(818, 118)
        Me.lbsave.Name = "lbsave"
        Me.lbsave.Size = New System.Drawing.Size(261, 83)
        Me.lbsave.TabIndex = 23
        Me.lbsave.Text = "저장중.."
        Me.lbsave.Visible = False
        '
        'btnLoad
        '
        Me.btnLoad.Font = New System.Drawing.Font("함초롬바탕", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnLoad.Location = New System.Drawing.Point(1148, 299)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(220, 54)
        Me.btnLoad.TabIndex = 24
        Me.btnLoad.Text = "정품인증 데이터 불러오기" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(구매일자 기준)"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'mainform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1884, 761)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lbsave)
        Me.Controls.Add(Me.lbsave2)
        Me.Controls.Add(Me.lbwait4)
        Me.Controls.Add(Me.lbwait3)
        Me.Controls.Add(Me.lbwait2)
        Me.Controls.Add(Me.lbWait)
        Me.Controls.Add(Me.btnPSave)
        Me.Controls.Add(Me.btnNSave)
        Me.Controls.Add(Me.btnNcsv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnNormal)
        Me.Controls.Add(Me.dgvNormal)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btncsv)
        Me.Controls.Add(Me.btnConversion)
        Me.Controls.Add(Me.dgvConver)
        Me.Controls.Add(Me.btnState)
        Me.Controls.Add(Me.dgvState)
        Me.Controls.Add(Me.mcDate)
        Me.Controls.Add(Me.btnPack)
        Me.Controls.Add(Me.dgvPack)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mainform"
        Me.Text = "Form1"
        CType(Me.dgvPack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvNormal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvPack As DataGridView
    Friend WithEvents btnPack As Button
    Friend WithEvents mcDate As MonthCalendar
    Friend WithEvents dgvState As DataGridView
    Friend WithEvents btnState As Button
    Friend WithEvents dfp_code As DataGridViewTextBoxColumn
    Friend WithEvents dfp_buydate As DataGridViewTextBoxColumn
    Friend WithEvents dfp_serial As DataGridViewTextBoxColumn
    Friend WithEvents dfp_count As DataGridViewTextBoxColumn
    Friend WithEvents dfp_proddate As DataGridViewTextBoxColumn
    Friend WithEvents dfs_code As DataGridViewTextBoxColumn
    Friend WithEvents dfs_state As DataGridViewTextBoxColumn
    Friend WithEvents dfs_serial As DataGridViewTextBoxColumn
    Friend WithEvents dgvConver As DataGridView
    Friend WithEvents btnConversion As Button
    Friend WithEvents btncsv As Button
    Friend WithEvents btnReset As Button
    Friend WithEvents dgvNormal As DataGridView
    Friend WithEvents dfn_Num As DataGridViewTextBoxColumn
    Friend WithEvents dfn_modelc As DataGridViewTextBoxColumn
    Friend WithEvents dfn_modeln As DataGridViewTextBoxColumn
    Friend WithEvents dfn_inv As DataGridViewTextBoxColumn
    Friend WithEvents dfn_pack As DataGridViewTextBoxColumn
    Friend WithEvents dfn_body As DataGridViewTextBoxColumn
    Friend WithEvents dfn_face As DataGridViewTextBoxColumn
    Friend WithEvents dfn_eye As DataGridViewTextBoxColumn
    Friend WithEvents dfn_buyrental As DataGridViewTextBoxColumn
    Friend WithEvents dfn_country As DataGridViewTextBoxColumn
    Friend WithEvents dfn_manDate As DataGridViewTextBoxColumn
    Friend WithEvents dfn_buyDate As DataGridViewTextBoxColumn
    Friend WithEvents dfn_store As DataGridViewTextBoxColumn
    Friend WithEvents dfn_order As DataGridViewTextBoxColumn
    Friend WithEvents dfn_name As DataGridViewTextBoxColumn
    Friend WithEvents dfn_recipname As DataGridViewTextBoxColumn
    Friend WithEvents dfn_phone As DataGridViewTextBoxColumn
    Friend WithEvents dfn_address As DataGridViewTextBoxColumn
    Friend WithEvents dfn_note As DataGridViewTextBoxColumn
    Friend WithEvents btnNormal As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnNcsv As Button
    Friend WithEvents dfp_seq As DataGridViewTextBoxColumn
    Friend WithEvents dfp_model_code As DataGridViewTextBoxColumn
    Friend WithEvents dfp_model As DataGridViewTextBoxColumn
    Friend WithEvents dfp_invoice_number As DataGridViewTextBoxColumn
    Friend WithEvents dfp_packing_sn As DataGridViewTextBoxColumn
    Friend WithEvents dfp_body_sn As DataGridViewTextBoxColumn
    Friend WithEvents dfp_face_sn As DataGridViewTextBoxColumn
    Friend WithEvents dfp_eye_sn As DataGridViewTextBoxColumn
    Friend WithEvents dfp_buy_rental As DataGridViewTextBoxColumn
    Friend WithEvents dfp_country_code As DataGridViewTextBoxColumn
    Friend WithEvents dfp_manufacture_date As DataGridViewTextBoxColumn
    Friend WithEvents dfp_buy_date As DataGridViewTextBoxColumn
    Friend WithEvents dfp_sales_store As DataGridViewTextBoxColumn
    Friend WithEvents dfp_sales_order_no As DataGridViewTextBoxColumn
    Friend WithEvents dfp_order_name As DataGridViewTextBoxColumn
    Friend WithEvents dfp_recipient_name As DataGridViewTextBoxColumn
    Friend WithEvents dfp_order_hp As DataGridViewTextBoxColumn
    Friend WithEvents dfp_order_address As DataGridViewTextBoxColumn
    Friend WithEvents dfp_note As DataGridViewTextBoxColumn
    Friend WithEvents btnNSave As Button
    Friend WithEvents btnPSave As Button
    Friend WithEvents lbWait As Label
    Friend WithEvents lbwait2 As Label
    Friend WithEvents lbwait3 As Label
    Friend WithEvents lbwait4 As Label
    Friend WithEvents lbsave2 As Label
    Friend WithEvents lbsave As Label
    Friend WithEvents btnLoad As Button
End Class
