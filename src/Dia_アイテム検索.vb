''' <summary>
''' Shows a picker dialog that lists item master rows of one item category and hands back the code
''' and name the user chooses. The caller sets the connection string, titles, category and validity
''' filter through the write-only properties before showing the form, because Load reads them once:
''' Init_Form sets the captions, then Set_一覧 queries and fills the grid. F1, Enter in the grid and a
''' cell double-click all go to the select button, which copies the current row into m_Local and
''' closes. F12, Escape and the close button clear the result. Afterwards the caller checks 確定
''' before trusting アイテムCD and アイテム名.
''' </summary>
Public Class Dia_アイテム検索

    ''' <summary>
    ''' Holds both the caller's input settings and the returned selection, so one instance carries
    ''' the whole dialog state.
    ''' </summary>
    Private Structure STRUCT_LOCAL
        Public int会社CD As Integer                                        ' 会社コード
        Public strConnectionString As String                     ' ConnectionString
        Public strAppTitle As String                                  ' アプリタイトル
        '
        Public int有効区分 As Integer                                      ' 有効区分
        Public strアイテム区分 As String                           ' アイテム区分
        Public strタイトル As String                                     ' タイトル
        '
        Public intアイテムCD As Integer
        Public strアイテム名 As String
        Public bln確定 As Boolean
    End Structure

    Public WriteOnly Property 会社CD() As Integer
        Set(ByVal value As Integer)
            m_Local.int会社CD = value                               ' 会社コード
        End Set
    End Property

    Public WriteOnly Property ConnectionString() As String
        Set(ByVal value As String)
            m_Local.strConnectionString = value           ' ConnectionString
        End Set
    End Property

    Public WriteOnly Property AppTitle() As String
        Set(ByVal value As String)
            m_Local.strAppTitle = value                          '  アプリタイトル
        End Set
    End Property

    ''' <summary>
    ''' A value of 1, which is the constructor default, adds the condition 有効FLG = 0 to the query;
    ''' any other value lists rows whatever their flag.
    ''' </summary>
    Public WriteOnly Property 有効区分() As Integer
        Set(ByVal value As Integer)
            m_Local.int有効区分 = value
        End Set
    End Property

    Public WriteOnly Property アイテム区分() As String
        Set(ByVal value As String)
            m_Local.strアイテム区分 = value
        End Set
    End Property

    Public WriteOnly Property タイトル() As String
        Set(ByVal value As String)
            m_Local.strタイトル = value
        End Set
    End Property

    Public ReadOnly Property アイテムCD() As Integer
        Get
            アイテムCD = m_Local.intアイテムCD
        End Get
    End Property

    Public ReadOnly Property アイテム名() As String
        Get
            アイテム名 = m_Local.strアイテム名
        End Get
    End Property

    ''' <summary>
    ''' Becomes True only on the select path with a selected row; the constructor and the close
    ''' button leave it False.
    ''' </summary>
    Public ReadOnly Property 確定() As Boolean
        Get
            確定 = m_Local.bln確定
        End Get
    End Property

    '
    Private m_clsICF As New cls_PelnotraCommonFunction
    Private m_Local As STRUCT_LOCAL

    '
    Private Sub Init_Form()

        Call m_clsICF.SetRegionToLabel(lbl_Message)
        ' The title and app title must already be set, since they are read here only at Load.
        lbl_Message.Text = m_Local.strタイトル & "を選択して、【選択(F1)】ボタンをクリックしてください"
        Me.Text = m_Local.strタイトル & "検索 - " & m_Local.strAppTitle                              ' フォームキャプション
        '
        dgv_一覧.Rows.Clear()                                                                                                                    ' データグリッドビュー初期化
        dgv_一覧.ClearSelection()                                                                                                              ' データグリッドビュー選択解除
    End Sub

    Private Sub Set_一覧()

        Dim sqlCmd As SqlClient.SqlCommand
        Dim sqlDatareader As SqlClient.SqlDataReader
        Dim sqlconn As SqlClient.SqlConnection
        Dim strSQL As String
        Dim Str(4) As String
        '
        ' データグリッドビュー設定
        strSQL = "SELECT ITEMCD AS コード " & _
                        ", 名称 " & _
                        ", 略称 " & _
                        ", カナ名称 " & _
                        ", 有効FLG  FROM M_02_ITEM  WHERE ITEM区分 = @ITEMKBN  AND 見出区分 = 0 " & _
                        "  AND IsNull(削除済FLG,0) = 0 "
        ' For example, 有効区分 = 1 with category "A" lists only rows of category A whose 有効FLG is 0,
        ' ordered by 表示順.
        If Me.m_Local.int有効区分 = 1 Then
            strSQL = strSQL & "    AND 有効FLG = 0 "
        End If
        strSQL = strSQL & " ORDER BY 表示順;"

        '
        sqlconn = New SqlClient.SqlConnection(Me.m_Local.strConnectionString)
        ' Opened before the Try, so a failed Open throws without reaching the Close in Finally.
        sqlconn.Open()
        ' 読込中の例外でも接続を閉じてプールに戻す
        Try
            sqlCmd = New SqlClient.SqlCommand(strSQL, sqlconn)
            sqlCmd.Parameters.AddWithValue("@ITEMKBN", If(Me.m_Local.strアイテム区分, ""))
            sqlDatareader = sqlCmd.ExecuteReader()
            ' Disposing the command here still leaves the open reader usable for the loop below.
            sqlCmd.Dispose()
            '
            dgv_一覧.Rows.Clear()
            While sqlDatareader.Read = True
                Str(0) = sqlDatareader.Item("コード").ToString()
                Str(1) = sqlDatareader.Item("名称").ToString()
                Str(2) = sqlDatareader.Item("略称").ToString()
                Str(3) = sqlDatareader.Item("カナ名称").ToString()
                Str(4) = sqlDatareader.Item("有効FLG").ToString()
                ' Val maps the flag text: 0 gives "◎" and 1 gives "×". A NULL flag becomes "" and
                ' Val("") is 0, so it also shows "◎"; any other number shows blank.
                Select Case Val(Str(4))
                    Case 0
                        Str(4) = "◎"
                    Case 1
                        Str(4) = "×"
                    Case Else
                        Str(4) = ""
                End Select

                ' Values are added by position, so grid column 0 must hold the code and column 1
                ' the name, as btnFunction_Click reads them.
                With dgv_一覧.Rows
                    .Add(Str(0), Str(1), Str(2), Str(3), Str(4))
                End With
            End While
            ' データセットのクローズ
            sqlDatareader.Close()
            '
        Finally
            sqlconn.Close()
        End Try
        ' データグリッドビュー選択解除
        dgv_一覧.ClearSelection()
        ' 登録件数指定
        lbl_登録件数.Text = String.Format("登録件数　{0,3:##0}　件", dgv_一覧.RowCount)
        ' データグリッドビューの最上行を選択
        If dgv_一覧.RowCount > 0 Then
            ' Highlights the top row so it is selected when the list opens; an empty result leaves
            ' nothing selected, and the select button then shows its warning.
            dgv_一覧.Rows(0).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Function keys are routed through PerformClick so all closing logic stays in
    ''' btnFunction_Click.
    ''' </summary>
    Private Sub Dia_アイテム検索_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1 ' 選択
                btn_選択.PerformClick()
            Case Keys.F12 ' 閉じる
                btn_閉じる.PerformClick()
            Case Keys.Escape ' 閉じる
                btn_閉じる.PerformClick()
        End Select

    End Sub

    Private Sub Dia_アイテム検索_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Init_Form()
        Set_一覧()

    End Sub

    ''' <summary>
    ''' Dispatches on the late-bound sender.name, so renaming either button silently stops its
    ''' branch from running.
    ''' </summary>
    Private Sub btnFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_閉じる.Click, btn_選択.Click
        '
        Dim intRow As Integer
        '
        Select Case sender.name
            Case "btn_選択"
                If dgv_一覧.CurrentCell IsNot Nothing AndAlso dgv_一覧.CurrentCell.Selected = True Then
                    ' 選択されている場合
                    intRow = dgv_一覧.CurrentCell.RowIndex
                    ' Val turns the code text into an integer; text that is not numeric yields 0.
                    m_Local.intアイテムCD = Val(dgv_一覧(0, intRow).Value)
                    m_Local.strアイテム名 = dgv_一覧(1, intRow).Value
                    '
                    m_Local.bln確定 = True
                    Me.Close()

                Else
                    ' 選択されていない場合
                    MessageBox.Show("有効な行が選択されていません。", "確認 - " & m_Local.strAppTitle, _
                                              MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

            Case "btn_閉じる"
                ' Resets the result so a caller never sees a stale code after a cancel.
                m_Local.intアイテムCD = 0
                m_Local.strアイテム名 = ""
                m_Local.bln確定 = False
                '
                Me.Close()

        End Select

    End Sub

    Private Sub dgv_一覧_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_一覧.CellDoubleClick

        btn_選択.PerformClick()

    End Sub

    ''' <summary>
    ''' Enter picks the current row, just as a double-click does.
    ''' </summary>
    Private Sub dgv_一覧_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_一覧.KeyDown

        If e.KeyCode = Keys.Enter Then
            btn_選択.PerformClick()
        End If
        Exit Sub

    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.m_Local.int会社CD = 0
        ' Defaults to listing only rows whose flag is 0 unless the caller changes 有効区分 before
        ' Load.
        Me.m_Local.int有効区分 = 1
        Me.m_Local.strアイテム区分 = ""
        Me.m_Local.strタイトル = ""
        '
        Me.m_Local.intアイテムCD = 0
        Me.m_Local.strアイテム名 = ""
        Me.m_Local.bln確定 = False

    End Sub


End Class
