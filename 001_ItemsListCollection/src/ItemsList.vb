' Keeps a list of dated records in memory and mirrors each one to a text file named "no" plus the
' ten-digit SaveID with ".dat", in a Data folder under the process's current directory, with an
' optional matching ".rtf" file holding free text. The constructor fixes the current directory,
' then LoadAll parses every .dat file into a SetData and pushes it through the Item setter while
' LoadingFlag stops those writes from calling Save. After loading, each write through Item
' replaces or appends a record and rewrites its .dat file, and Delete removes the record and its
' files. Every lookup by SaveID goes through SearchIndex, which caches the last hit, so Delete
' resets that cache after the list shifts.
Imports System.IO
Imports System.Text

Public Class ItemsList

    ''' <summary>
    ''' Appended to the current directory at each call, so all paths follow whatever the process's
    ''' current directory is at that moment, not only what the constructor set.
    ''' </summary>
    Private Const DirectoryName As String = "\Data"     '保存データ退避用ディレクトリ
    ''' <summary>
    ''' Written between key and value on each .dat line; LoadAll splits on it only once, so a value
    ''' may itself contain " = ".
    ''' </summary>
    Private Const ffSeparator As String = " = "         'データファイル設定文字列
    Private Const ffTitle As String = "Title"
    Private Const ffRenew As String = "Renew"
    Private Const ffActionDate As String = "ActionDate"
    Private Const ffInterval As String = "Interval"
    Private Const ffUnit As String = "Unit"
    Private Const ffLast As String = "Last"
    Private Const ffSetDay As String = "SetDay"

#Region " AppDataType "

    '***********************************************************************************
    ' データフォーマットの定義
    '***********************************************************************************
    Public Structure SetData
        ''' <summary>
        ''' Also the only link between a record and its files: Format(42, "0000000000") gives the
        ''' name "no0000000042".
        ''' </summary>
        Public SaveID As Integer            'Key + DirectoryName <SaveDataID> .dat(テキスト)/.rtf(リッチテキスト)
        'Data存在の判定はLoad結果Boolによることでフォーマットを固定
        Public Title As String              'Title
        Public Renew As RenewNo             'Renew
        Public ActionDate As Date           '起点日付
        Public Interval As Integer          '間隔
        Public Unit As UnitNo               '間隔単位
        Public Last As Date                 '前回日付（显示上は更新日付(アラーム)）
        ''' <summary>
        ''' Day of month that GetNextDate aims for in Monthly mode; Make leaves it at the structure
        ''' default 0.
        ''' </summary>
        Public SetDay As Integer            '設定日番号

        ''' <summary>
        ''' SetData is a value type, so returning Me hands back a separate copy whose changes do not
        ''' reach the original.
        ''' </summary>
        Public Function Clone() As SetData
            '機能：レコードの複製を返す
            Return Me
        End Function

#Region " Enum定義 "

        ''' <summary>
        ''' The numeric values are what Save writes with CInt and what LoadAll reads back with Val,
        ''' so renumbering them changes the meaning of existing files.
        ''' </summary>
        Enum RenewNo                'RenewNo定数定義
            [On] = 0
            OFF = 1
        End Enum

        ''' <summary>
        ''' Stored as its number in the .dat file; an unreadable value reads back through Val as 0,
        ''' which is Daily.
        ''' </summary>
        Enum UnitNo                'UnitNo定数定義
            Daily = 0
            Weekly = 1
            Monthly = 2
            Yearly = 3
        End Enum

#End Region

    End Structure

#End Region

#Region " Local Data "
    '//////////////////////////////////////////////////////////////////////////////////////
    '扱うデータを管理する動的配列
    '//////////////////////////////////////////////////////////////////////////////////////
    Private ItemList As New List(Of SetData)            '其本データ

    '//////////////////////////////////////////////////////////////////////////////////////
    'LoadAll時の書き込みロック
    '//////////////////////////////////////////////////////////////////////////////////////
    Private LoadingFlag As Boolean = False

    '//////////////////////////////////////////////////////////////////////////////////////
    'キャッシュ操作用
    '//////////////////////////////////////////////////////////////////////////////////////
    Private CacheIndex As Integer               'IDへのインデックスをキャッシュ
    ''' <summary>
    ''' Starts at -1 so the first lookup always scans; Delete sets it back to -1 for the same
    ''' reason.
    ''' </summary>
    Private CacheSaveID As Integer = -1         'キャッシュしているID

#End Region

#Region " Code(1):使用法 "

    '//////////////////////////////////////////////////////////////////////////////////////
    ' 宣言
    ' 「Dim 変数名 As New ItemsList」
    '　省略可：DebugMode:=True 作業フォルダをコンソールに変更  
    '
    ' 。Load時に既存データがあれば全て読み込まれています
    ' ※エラーが発生した場合「ItemList.Make」にて初期データが返されます
    '
    ' Public Prop
    '　並び順を完全リストで返却する IIndexer(SetData) <- Type[ ]  
    ' ReadWrite、SaveID=>配列検索－＞ Setdata（構造体）
    '　設定項目を１レコードのみ読み書き
    '　管理バッファの末尾追加によりSave
    ' 追加時（未登録のKey）：自動的に「ItemList.Make」する事も可能です
    ' 例） 変数名(任意) As ItemsList.SetData　＝　変数名.Make
    '　RenewAction時Lastが.Todayになる
    'Public Prop
    '　SetDataで更新と呼び出し
    '　SaveID=>配列検索 <- 直接バッファに書き込み
    '　追加時（未登録のKey）：新規作成で行追加
    '　更新時（登録済のKey）：全てのデータと共に保存
    'Public Prop
    '　Set Format ”Message”  For 指定ID 
    '　Get Format ”Message”  For 指定ID

    Public Sub New(Optional ByVal DebugMode As Boolean = False)
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：作業フォルダを設定し、既存データを全て読み込む
        '引数：DebugMode   True の場合作業フォルダをプロジェクトフォルダに変更
        '//////////////////////////////////////////////////////////////////////////////////////
        If Not DebugMode Then
            ' Sets the process-wide current directory, which every later path in this class is
            ' built from.
            My.Computer.FileSystem.CurrentDirectory = My.Application.Info.DirectoryPath
        Else
            ' Moves three levels up from the current directory, for example C:\Sol\Proj\bin\Debug
            ' becomes C:\Sol.
            My.Computer.FileSystem.CurrentDirectory &= "\..\..\.."
            MsgBox(My.Computer.FileSystem.CurrentDirectory)
        End If
        ' Runs after the directory is chosen, because LoadAll looks for the Data folder relative
        ' to it.
        LoadAll()
    End Sub

    Public Function Make() As SetData
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：イニシャルデータの作成
        '引数：なし
        '返値：イニシャルデータ
        '//////////////////////////////////////////////////////////////////////////////////////
        Dim i As Integer
        ' Finds the smallest unused SaveID from 0 upward: on each clash it adds one and sets i to
        ' -1 so the Next step restarts the scan at 0. With IDs 0, 1 and 3 in use, the result is 2.
        Make.SaveID = 0
        For i = 0 To ItemList.Count - 1
            If Make.SaveID = ItemList(i).SaveID Then
                Make.SaveID += 1
                i = -1
            End If
        Next

        Make.Title = ""
        Make.Renew = SetData.RenewNo.On
        Make.ActionDate = Today
        Make.Interval = 1
        Make.Unit = SetData.UnitNo.Daily
        ' Date.MinValue marks a record that has never run; SetDay is not set here and stays 0.
        Make.Last = Date.MinValue
    End Function

    Public ReadOnly Property GetItemsList() As List(Of SetData)
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：管理データの先頭アドレスを返す
        '引数：なし
        '返値：管理データの先頭
        '//////////////////////////////////////////////////////////////////////////////////////
        Get
            ' Returns the list object itself, so changes made through it are not saved and do not
            ' move SearchIndex's cached index.
            Return ItemList
        End Get
    End Property

    Public Property Item(ByVal SaveID As Integer) As SetData
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：指定IDのデータを読み書きする
        '      (書込時キーがない場合書込バッファの末尾に作成)
        '      (LoadAll()中(Save抑制中)にSaveは行われず,)
        '      (SetDataでSaveされます)
        '引数：SaveID   対象のSaveID
        '返値：SetData
        '//////////////////////////////////////////////////////////////////////////////////////
        Get
            '【Propertyロードの場合】
            'SaveID より配列内のIndexを逆引きする
            '　その情報を戻す(事前確認済みを前提とする)
            Dim Index As Integer = SearchIndex(SaveID)
            ' An unknown SaveID gives index -1 and the List indexer throws, so callers must check
            ' that the ID exists first.
            Return ItemList.Item(Index)
        End Get
        Set(ByVal Setdata As SetData)
            '【Propertyセットの場合】
            'SaveID より配列内のIndexを逆引きし書き込む
            '●ただしLoadAll中（リストロード中）の場合は書き込みを行わない
            'Addの場合(未登録)はAdd実行した後処理をジャンプする
            'Updateの場合（登録済）は処理を続ける
            'SaveID より配列内のIndexを逆引きする
            Dim Index As Integer = SearchIndex(SaveID)

            '該当するデータがない場合の処理
            If Index = -1 Then      '無ければ追加
                ' On a miss SearchIndex cached -1, and because it rescans whenever the cached
                ' index is -1, the Save that follows finds this new entry.
                ItemList.Add(Setdata)
            Else                    'あれば更新
                ' Replacing in place keeps every index unchanged, so the cache stays valid.
                ItemList.Item(Index) = Setdata
            End If

            'LoadingFlag(LoadAll中)のSave抑制
            If Not LoadingFlag Then Save(SaveID)
        End Set
    End Property

    ''' <summary>
    ''' An unknown SaveID makes RemoveAt(-1) throw before any file is touched; this happens outside
    ''' the Try.
    ''' </summary>
    Public Sub Delete(ByVal SaveID As Integer)
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：通常の消去を行う
        '      (Regist Day 情報の消去)
        '      存在するデータを消去
        '引数：SaveID   消去対象のSaveID
        '返値：なし
        '//////////////////////////////////////////////////////////////////////////////////////
        'SaveID より配列内のIndexを逆引きする
        Dim Index As Integer = SearchIndex(SaveID)
        '該当するデータの削除
        ItemList.RemoveAt(Index)
        'ファイルの削除
        Try
            ' The .dat delete is unconditional, so if that file is missing the Catch shows a
            ' message and the .rtf delete is skipped.
            Dim fname As String = My.Computer.FileSystem.CurrentDirectory & DirectoryName & "\no" & Format(SaveID, "0000000000")
            'テキストファイルの消去
            My.Computer.FileSystem.DeleteFile(fname & ".dat")
            'リッチテキストファイルの消去
            If My.Computer.FileSystem.FileExists(fname & ".rtf") Then My.Computer.FileSystem.DeleteFile(fname & ".rtf")
        Catch ex As Exception
            MsgBox("エラー：設定アイテムファイルの削除に失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        '新規書き込み前にキャッシュをクリア
        CacheSaveID = -1
    End Sub

#End Region

#Region " Code(2):内部処理 "

    '***********************************************************************************
    ' 処理：単一レコード書込
    '***********************************************************************************
    Private Function Save(ByVal SaveID As Integer) As Boolean
        ' Returns False on success and True on failure, the opposite of the usual convention.
        Dim fname As String             'ファイル名（絶対パス）
        Dim IndexNo As Integer          '該当データのindex

        ' Dataフォルダの存在をチェック 無ければ作成
        If Not CheckDirectory() Then
            Try
                ' Creating the folder lazily here lets the first Save work even when LoadAll found
                ' no folder.
                My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.CurrentDirectory + DirectoryName)
            Catch ex As Exception
                MsgBox("エラー：保存フォルダの作成に失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Return True     'Error
            End Try
        End If

        '対象Setのindex取得
        IndexNo = SearchIndex(SaveID)
        ' Uses the SaveID stored in the record found at that index to build the name.
        fname = My.Computer.FileSystem.CurrentDirectory & DirectoryName & "\no" & Format(ItemList.Item(IndexNo).SaveID, "0000000000")

        'フォルダがあればSaveIDをファイル名にしてデータを書き込む
        Dim tw As TextWriter
        Try
            ' False means overwrite, so each Save rewrites the whole file with the system's
            ' default encoding.
            tw = My.Computer.FileSystem.OpenTextFileWriter(fname & ".dat", False, Encoding.Default)
            With tw
                ' The header and blank line match no key in LoadAll's Select Case and are skipped
                ' when read.
                .WriteLine("[Contact Setting Data File]")
                .WriteLine("")
                .WriteLine(ffTitle & ffSeparator & ItemList.Item(IndexNo).Title)
                .WriteLine(ffRenew & ffSeparator & CInt(ItemList.Item(IndexNo).Renew))
                ' The dates go out in the current culture's short date pattern, so reading them
                ' back depends on the same culture.
                .WriteLine(ffActionDate & ffSeparator & String.Format("{0:d}", ItemList.Item(IndexNo).ActionDate))
                .WriteLine(ffInterval & ffSeparator & ItemList.Item(IndexNo).Interval)
                .WriteLine(ffUnit & ffSeparator & CInt(ItemList.Item(IndexNo).Unit))
                .WriteLine(ffLast & ffSeparator & String.Format("{0:d}", ItemList.Item(IndexNo).Last))
                ' For an Integer, "d" is plain decimal digits, so 15 is written as "15".
                .WriteLine(ffSetDay & ffSeparator & String.Format("{0:d}", ItemList.Item(IndexNo).SetDay))
            End With
            tw.Close()
            Return False     '成功
        Catch ex As Exception
            ' tw stays Nothing when opening the file is what failed, hence the check before Close.
            If tw IsNot Nothing Then tw.Close()
            MsgBox("エラー：保存に失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return True     'Error
        End Try
    End Function

    '***********************************************************************************
    ' 処理：全てのデータを読み込んで
    '　　　動的配列に格納する
    '***********************************************************************************
    Private Function LoadAll() As Boolean
        Dim dname As String             'フォルダ名（絶対パス）
        Dim tr As TextReader

        '＊保険

        'データの存在をチェック
        If Not CheckDirectory() Then       ' フォルダがなければ終了
            ' Returns the default False, so a missing folder counts as a successful load with an
            ' empty list and LoadingFlag is never set.
            Exit Function
        End If

        'Reading中は書き込み禁止
        LoadingFlag = True

        '主処理
        dname = My.Computer.FileSystem.CurrentDirectory & DirectoryName
        '絶対パスでdnameフォルダ内のdatファイル名を格納する
        Try
            For Each fname As String In My.Computer.FileSystem.GetFiles(dname, FileIO.SearchOption.SearchTopLevelOnly, "*.dat")
                ' Make supplies defaults for any key a file lacks; its SaveID is replaced on the
                ' next line by the one taken from the file name.
                Dim pDefs As SetData = Make()

                'データを捲くってフォルダ内の全データを構造体にくみ上げる
                tr = My.Computer.FileSystem.OpenTextFileReader(fname, Encoding.Default)
                ' The file name is "no" plus a 10-digit ID. Mid is 1-based, so skipping the last
                ' separator and the two letters means +3. Example: "...\no0000000042.dat" gives 42.
                pDefs.SaveID = Val(Mid(fname, InStrRev(fname, Path.DirectorySeparatorChar) + 3, 10))

                While tr.Peek <> -1     '－１となった時点で終了

                    ' The limit of 2 splits only on the first separator, so str(1) keeps the rest
                    ' of the line intact.
                    Dim str() As String = Split(tr.ReadLine, ffSeparator, 2)
                    '各項目の行の始まりがffTitle以下の文字列であればpDefsに読み込む
                    '各行始まりの文字列の後ろにffSeparatorで区切ってある値がある
                    '　ffSeparatorで分割するとstr(0)に各行始まり文字列, str(1)に値がある
                    Select Case str(0)
                        Case ffTitle                    'もし行始まりがffTitleであればstr(1)を設定データのタイトルetc...
                            pDefs.Title = str(1)
                        Case ffRenew
                            ' Val returns a number that is converted implicitly to the enum; text
                            ' that does not start with a digit gives 0, which is On.
                            pDefs.Renew = Val(str(1))
                        Case ffActionDate
                            ' The value keeps everything after the first " = ", so a title may hold
                            ' " = " too.
                            pDefs.ActionDate = "#" & str(1) & "#"
                        Case ffInterval
                            pDefs.Interval = Val(str(1))
                        Case ffUnit
                            pDefs.Unit = Val(str(1))
                        Case ffLast
                            pDefs.Last = "#" & str(1) & "#"
                        Case ffSetDay
                            pDefs.SetDay = Val(str(1))
                    End Select
                End While
                tr.Close()

                'データセットを配列内に追加
                Me.Item(pDefs.SaveID) = pDefs '追加動作を引き継ぐ
            Next
            LoadAll = False      '成功
        Catch ex As Exception
            ' Any failure ends the loop; records added before it stay in the list.
            If tr IsNot Nothing Then tr.Close()
            MsgBox("エラー：読み込みに失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            LoadAll = True     'Error
        End Try
        ' Runs on both success and failure, so later Item writes save again.
        LoadingFlag = False
    End Function

    '***********************************************************************************
    ' 処理：単一レコード文字列変数を読み込む
    '***********************************************************************************
    Public Property Message(ByVal SaveID As Integer) As String
        '//////////////////////////////////////////////////////////////////////////////////////
        '機能：指定項目のメッセージを読み書きする
        '      (読込時ファイル読込できない場合空文字列を返す)
        '引数：SaveID   対象のSaveID
        '返値：String
        '//////////////////////////////////////////////////////////////////////////////////////
        Get
            'ファイル名を作成して読み込む
            '対象Setのindex取得
            Dim Index As Integer = SearchIndex(SaveID)
            Dim fname As String = My.Computer.FileSystem.CurrentDirectory & DirectoryName & "\no" & _
            Format(ItemList.Item(Index).SaveID, "0000000000") & ".rtf"
            Try
                ' Reads the whole .rtf as text; a missing file lands in the Catch and yields an
                ' empty string after the message box.
                Return My.Computer.FileSystem.ReadAllText(fname, Encoding.Default)
            Catch ex As Exception
                MsgBox("エラー：読み込みに失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            'ファイル名を作成して書き込む
            '対象Setのindex取得
            Dim Index As Integer = SearchIndex(SaveID)
            Dim fname As String = My.Computer.FileSystem.CurrentDirectory & DirectoryName & "\no" & _
            Format(ItemList.Item(Index).SaveID, "0000000000")
            Try
                ' Overwrites any earlier text and does not need the .dat file to exist.
                My.Computer.FileSystem.WriteAllText(fname & ".rtf", value, False, Encoding.Default)
            Catch ex As Exception
                MsgBox("エラー：保存に失敗しました。" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End Set
    End Property

    '***********************************************************************************
    ' 処理：フォルダ存在のチェック
    '　　　基本的にフォルダは常に存在するはずだが
    '　　　このサンプルではエラー回避に実装しています
    '***********************************************************************************
    Private Function CheckDirectory() As Boolean
        Dim dname As String             'フォルダ名（絶対パス）

        'フォルダが存在するの調査
        dname = My.Computer.FileSystem.CurrentDirectory & DirectoryName
        ' True only if the folder exists now; Save and LoadAll both call this before touching
        ' files.
        CheckDirectory = My.Computer.FileSystem.DirectoryExists(dname)
    End Function

    '*****************************************************************************************
    '　処理：VBの標準コンポーネント(模擬)の高速化に際し
    '　　　　特定データの要素の選択を行うための命令
    '　　　　インデックスをキャッシュして高速化を図る
    'モデル図（要点）
    '　※注意　Listでは要素が前にずれるため
    '　キャッシュが役立つのは参照リクエストを連続して繰り返される場合
    '　例：Save時に、そのままStatusに代入されるような場合など
    '　＊＊注意　バッファとの整合は管理されていない
    '　　　　　　よって、追加削除、ソートを行うプログラムでは
    '　　　　　　キャッシュのクリアを行っておくとよい
    '*****************************************************************************************
    Private Function SearchIndex(ByVal SaveID As Integer) As Integer
        ' A cached -1 is never trusted, so a miss always forces a rescan; that lets an ID added
        ' just after a miss be found.
        If CacheSaveID <> SaveID OrElse CacheIndex = -1 Then        'キャッシュしているデータがそのものでなかったとき
            Dim fd As Integer = -1
            Dim i As Integer
            ' Linear scan that stops at the first match, so only the first of any duplicate
            ' SaveIDs is ever returned.
            For i = 0 To ItemList.Count - 1       '該当するデータがあれば保持
                If ItemList(i).SaveID = SaveID Then
                    fd = i
                    Exit For
                End If
            Next
            'インデックスをキャッシュ
            CacheSaveID = SaveID
            CacheIndex = fd
        End If
        Return CacheIndex
    End Function

    '***********************************************************************************
    ' 便利関数：Base日付を起点に間隔を足した日付を返す
    '***********************************************************************************
    Public Function GetNextDate(ByVal BaseDate As Date, ByVal Interval As Integer, ByVal Unit As ItemsList.SetData.UnitNo, ByVal SetDay As Integer) As Date
        Select Case Unit
            Case SetData.UnitNo.Daily
                ' Daily and Weekly add whole days, so 3 weeks from the 1st lands on the 22nd.
                Return BaseDate.AddDays(Interval)
            Case SetData.UnitNo.Weekly
                Return BaseDate.AddDays(7 * Interval)
            Case SetData.UnitNo.Monthly
                '一旦加算して、実質の配置日が設定日と異なる場合
                '次の月の月末が設定日より手前にある時月末に合わせ正しい日付を得る
                '2,29日は特別扱い（年によって日数が異なるため）
                '常に設定日に近い日付を返却します
                Dim d As Date = BaseDate.AddMonths(Interval)
                If d.Day <> SetDay Then
                    Dim i As Integer
                    i = DateTime.DaysInMonth(d.Year, d.Month)
                    ' Moves to SetDay only when the month is long enough. From Feb 28 with SetDay
                    ' 31, one month gives Mar 28 and March has 31 days, so Mar 31. From Jan 31 it
                    ' stays at Feb 28. The New Date call accepts only days from 1 to the month's
                    ' length, so SetDay must be at least 1 here.
                    If i >= SetDay Then
                        d = New Date(d.Year, d.Month, SetDay)
                    End If
                End If
                Return d
            Case SetData.UnitNo.Yearly
                ' AddYears moves Feb 29 to Feb 28 in a non-leap year; a Unit outside the four
                ' cases falls through and returns the default Date.
                Return BaseDate.AddYears(Interval)
        End Select
    End Function

#End Region

End Class
