' Loads a yearly tree-record text file into per-tree Direct3D cylinder meshes and redraws the
' stand from a timer whenever the shown year or the camera changes. file_read parses the file into
' flat arrays indexed by a running tree number, builds Start_no and Tree_NoMax to map each year
' onto a slice of those arrays, sizes the floor and distance slider from the largest coordinate,
' and rebuilds the legend. The slider, scroll bars and preset buttons only update year or camera
' fields and set flag_year or flag_camera; Timer1_Tick reads those flags, redraws once, then
' clears them. The device must exist (Form1_Load) before file_read creates meshes.
Imports System.IO
Imports System.IO.File
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D

Public Class Form1
    Inherits System.Windows.Forms.Form
    Protected D3DDevice As Device   'Direct3Dデバイス
    ''' <summary>
    ''' Cap on the total number of trees summed over all years; a year that would push the total
    ''' past it is dropped together with every later year.
    ''' </summary>
    Public Count_max As Integer = 50000     '1ステップのでの読み込み最大
    ''' <summary>
    ''' Number of year blocks read by the last file_read; years are numbered from 1.
    ''' </summary>
    Public Year_max As Integer = 0     '時系列の最大
    ''' <summary>
    ''' Largest plant type number seen; sizes PFT_OnOff and legend and bounds the legend loops.
    ''' </summary>
    Public PFT_NoMax As Integer = 0        'PFT番号の最大
    ''' <summary>
    ''' Tree count per year, indexed 1 to Year_max; index 0 is unused.
    ''' </summary>
    Public Tree_NoMax(0) As Integer '木の本数
    ''' <summary>
    ''' Index of each year's first tree in the per-tree arrays (pft, mesh_crown, mesh_bole,
    ''' loc_crown, loc_bole), which all start at 1.
    ''' </summary>
    Public Start_no(0) As Integer  '緑化の最初の番号
    ''' <summary>
    ''' True for each plant type that appears in any loaded year; file_read also walks it to remove
    ''' the previous file's legend boxes.
    ''' </summary>
    Public PFT_OnOff(14) As Boolean '凡例用：オンになっているPFTの管理
    Public Side_length As Integer   'シミュレーション領域の水平サイズ長さ
    ''' <summary>
    ''' Year currently shown; Timer1_Tick uses it to pick the slice of trees to draw.
    ''' </summary>
    Public year As Integer = 1 '表示するデータの年
    Public camera_x, camera_y, camera_z As Integer
    Public lookAt_x, lookAt_y, lookAt_z As Integer
    ''' <summary>
    ''' Orbit angle in degrees taken from VScrollBar2 (0 to 360); 360 and 0 give the same camera
    ''' position.
    ''' </summary>
    Public camera_rotation As Integer = 360 'カメラ回転角度
    ''' <summary>
    ''' Distance of the orbiting camera from the floor centre, taken from VScrollBar1.
    ''' </summary>
    Public camera_distance As Integer   'カメラ距離
    ''' <summary>
    ''' Together with flag_camera, tells Timer1_Tick whether a redraw is needed; both are cleared
    ''' after each frame.
    ''' </summary>
    Public flag_year As Boolean = True 'TrueならY方向に更新
    Public flag_camera As Boolean = True 'Trueならカメラ方向に更新
    ''' <summary>
    ''' Legend boxes indexed 1 to the number of plant types present, in ascending type order.
    ''' </summary>
    Public legend(0) As PictureBox
    ''' <summary>
    ''' Plant type of each tree, used as the index into mat_crown.
    ''' </summary>
    Public pft(0) As Integer
    ' Mesh モデル
    Public mesh_floor As Mesh
    Public mesh_bole(0) As Mesh
    ' Mesh モデル
    Public mesh_crown(0) As Mesh
    ' マテリアル
    Public mat_floor As Material
    ''' <summary>
    ''' Crown material per plant type; index 0 is used for type 0 and, as in the legend, for types
    ''' above 14.
    ''' </summary>
    Public mat_crown(14) As Material
    Public mat_bole As Material
    ' ワールド変換行列
    Public loc_floor As Matrix
    ''' <summary>
    ''' Per-tree world matrices holding only a translation, indexed like pft.
    ''' </summary>
    Public loc_crown(0) As Matrix
    Public loc_bole(0) As Matrix

    '''<summary>
    ''' Direct3D の初期化処理
    '''</summary>
    '''<remarks></remarks>
    Protected Overridable Sub InitializeDirect3D()
        ' Direct3Dデバイスオブジェクトの作成
        D3DDevice = CreateDirect3DDevice(CreateDefaultPresentParameters)
    End Sub

    '''<summary>
    ''' 指定されたプレゼントパラメータから、数種類の描画デバイスの作成を試みます。
    ''' もし成功に成りますと、生成されたデバイスオブジェクトが返されます。
    ''' 成功しなければ Nothing が返されます。
    '''</summary>
    '''<param name="presentParameters">使用するプレゼントパラメータ</param>
    '''<returns>生成された Device オブジェクト</returns>
    '''<remarks>
    ''' 生成に使用されるデバイスは以下の順で試みられます。<br/>
    ''' <list type="number">
    '''  <item>ハードウェア(HAL)・ハードウェア頂点演算</item>
    '''  <item>ハードウェア(HAL)・ソフトウェア頂点演算</item>
    '''  <item>リファレンス(REF)・ソフトウェア頂点演算</item>
    ''' </list>
    '''</remarks>
    Private Function CreateDirect3DDevice(ByVal presentParameters As PresentParameters) As Device
        ' Device types are tried from fastest to slowest; each failed constructor throws and is
        ' swallowed, so the first one that succeeds is returned.
        Try
            ' ハードウェアレンダリング・シェーダ使用・ハードウェア頂点演算
            Return New Device(0, DeviceType.Hardware, Me,
                CreateFlags.HardwareVertexProcessing,
                presentParameters)
        Catch
        End Try
        Try
            ' ハードウェアレンダリング・シェーダ使用・ソフトウェア頂点演算
            Return New Device(0, DeviceType.Hardware, Me,
                CreateFlags.SoftwareVertexProcessing,
                presentParameters)
        Catch
        End Try
        Try
            ' ソフトウェアレンダリング・シェーダ使用不可
            Return New Device(0, DeviceType.Reference, Me,
                CreateFlags.SoftwareVertexProcessing,
                presentParameters)
        Catch
        End Try
        ' デバイスの作成をあきらめてNothingを返します。
        Return Nothing
    End Function

    '''<summary>
    ''' プレゼントパラメータの初期化処理
    '''</summary>
    '''<remarks></remarks>
    Private Function CreateDefaultPresentParameters() As PresentParameters

        ' プレゼントパラメータオブジェクトの作成
        Dim presentParameters As New PresentParameters()

        ' バックバッファーを破棄モードにします
        presentParameters.Windowed = True
        ' Discard lets the driver drop the back buffer contents after Present, which suits a scene
        ' that is cleared and fully redrawn every frame.
        presentParameters.SwapEffect = SwapEffect.Discard

        ' Zバッファーを有効にします
        presentParameters.EnableAutoDepthStencil = True
        ' Zバッファーのフォーマットを設定します
        presentParameters.AutoDepthStencilFormat = DepthFormat.D16

        ' The automatic 16-bit depth buffer is what the ZBuffer flag in Timer1_Tick's Clear refers
        ' to.
        Return presentParameters
    End Function

    ''' <summary>
    ''' Sets up projection, two lights and all materials once; meshes and world matrices are built
    ''' later by file_read.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        '*-------------------タイマーの初期化-------------------------
        Timer1.Interval = 30 'TIMER1イベントのインターバルを指定（0.03秒）
        ' Kept off until file_read has built the floor mesh and per-year indexes, because
        ' Timer1_Tick draws them unconditionally.
        Timer1.Enabled = False 'TIMER1イベントを停止


        '* -------------------DirectX全般の初期化--------------------------
        ' アスペクト比
        Const ASPECT As Single = 1.2
        ' 視野角
        Const VIEW_ANGLE As Single = 20.0F
        ' Near, Far 平面
        Const Z_NEAR As Single = 1.0F, Z_FAR As Single = 1000.0F
        ' The device has to exist before any of the transform, light or material settings below.
        InitializeDirect3D()    'DirectXの初期化
        ' プロジェクション変換行列
        D3DDevice.Transform.Projection = Matrix.PerspectiveFovLH(
        CType((VIEW_ANGLE * Math.PI / 180), Single), ASPECT,
        Z_NEAR, Z_FAR)

        ' 太陽光
        D3DDevice.Lights(0).Direction = New Vector3(1, -1, 1)
        ' Two white directional lights from roughly opposite directions, so crowns facing away
        ' from the first are still lit by the second.
        D3DDevice.Lights(0).Diffuse = Color.FromArgb(255, 255, 255)
        D3DDevice.Lights(0).Specular = Color.FromArgb(255, 255, 255)
        D3DDevice.Lights(0).Enabled = True
        ' 照明
        D3DDevice.Lights(1).Direction = New Vector3(-1, 1, 0.5F)
        D3DDevice.Lights(1).Diffuse = Color.FromArgb(255, 255, 255)
        D3DDevice.Lights(1).Specular = Color.FromArgb(255, 255, 255)
        D3DDevice.Lights(1).Enabled = True

        ' 地面
        mat_floor.Diffuse = Color.SlateGray               '拡散光( Diffuse = 直接受ける太陽光らしい)
        mat_floor.Ambient = mat_floor.Diffuse               '環境光(Ambient? = 間接受ける間接光かと)
        mat_floor.Specular = Color.FromArgb(255, 255, 255) '反射光
        mat_floor.SpecularSharpness = 100                 'テカリ

        '色設定
        Dim i As Integer
        For i = 1 To UBound(mat_crown)
            mat_crown(i).Ambient = Color.FromArgb(0, 0, 0)
            mat_crown(i).Specular = Color.FromArgb(255, 255, 255)
            mat_crown(i).SpecularSharpness = 100
        Next

        '以下配色の指定部分--------------------------------------------
        'PFT1
        mat_crown(1).Diffuse = Color.Maroon
        'PFT2
        mat_crown(2).Diffuse = Color.Red 'RGB(255,0,0)
        'PFT3
        mat_crown(3).Diffuse = Color.Yellow 'RGB(255,255,0)
        'PFT4
        mat_crown(4).Diffuse = Color.MistyRose
        'PFT5
        mat_crown(5).Diffuse = Color.BurlyWood
        'PFT6
        mat_crown(6).Diffuse = Color.CadetBlue
        'PFT7
        mat_crown(7).Diffuse = Color.Chartreuse
        'PFT8
        mat_crown(8).Diffuse = Color.Orchid
        'PFT9
        mat_crown(9).Diffuse = Color.Coral
        'PFT10
        mat_crown(10).Diffuse = Color.CornflowerBlue
        'PFT11
        mat_crown(11).Diffuse = Color.Blue 'RGB(0,0,255)
        'PFT12
        mat_crown(12).Diffuse = Color.DarkSlateGray
        'PFT13
        mat_crown(13).Diffuse = Color.DeepSkyBlue
        'PFT14
        mat_crown(14).Diffuse = Color.PowderBlue
        'PFT0
        mat_crown(0).Diffuse = Color.Silver 'RGB(192,192,192)
        '----------------------------------------------------------

        ' 幹
        mat_bole.Diffuse = Color.Peru       '茶色
        mat_bole.Ambient = mat_bole.Diffuse
        mat_bole.Specular = Color.FromArgb(255, 255, 255)
        mat_bole.SpecularSharpness = 100

    End Sub

    ''' <summary>
    ''' Draws one frame: recomputes the orbit camera if needed, draws the floor, then all crowns and
    ''' all trunks of the current year.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' 更新しないときは描画の必要がないです
        If flag_year = False And flag_camera = False Then
            ' Nothing changed since the last frame, so the previous image stays on screen.
            Exit Sub
        End If

        '描画する要素は以下のとおりです
        'カメラ位置と向き
        '表示する形状データの年・(凡例表示（いまは保留）)
        If flag_camera = True Then
            '正射影なので、XYだけで可仮言
            If VScrollBar1.Visible = False Then
                '正射影でXYのみなら修正不要
            Else
                ' Orbit on a circle around the floor centre. With rotation 360 the angle is π/2 +
                ' 2π, so cos is 0 and sin is 1; for Side_length 48 and distance 254 the camera
                ' lands at (24, 278, -48).
                camera_x = CInt(Side_length / 2 + Math.Cos(Math.PI / 2 + Math.PI * camera_rotation / 180) * camera_distance)
                camera_y = CInt(Side_length / 2 + Math.Sin(Math.PI / 2 + Math.PI * camera_rotation / 180) * camera_distance)
                camera_z = -Side_length
                '注視点
                lookAt_x = CInt(Side_length / 2)
                lookAt_y = CInt(Side_length / 2)
                ' Integer field, so the result is rounded. Same example: -0.15*254 + 5 +
                ' (3/14)*(48-30) = -38.1 + 5 + 3.86 ≈ -29.24, stored as -29.
                lookAt_z = -0.15 * camera_distance + 5 + (3 / 14) * (Side_length - 30)
                '注視先のz座標は、カメラの距離のスライドバーから設定、他に現在の大きさの影響を受ける
            End If




            ' ビュー変換行列の作成
            Dim vecEyePt As New Vector3(camera_x, camera_y, camera_z)
            Dim vecLookAtPt As New Vector3(lookAt_x, lookAt_y, lookAt_z)
            ' Trees are stacked toward negative z (see file_read), so -z is up in this scene.
            Dim vecUpVec As New Vector3(0.0F, 0.0F, -1.0F)
            D3DDevice.Transform.View = Matrix.LookAtLH(vecEyePt, vecLookAtPt, vecUpVec)
        End If
        ' レンダリング対象をクリア
        D3DDevice.Clear(ClearFlags.Target Or ClearFlags.ZBuffer,
            Color.Lavender, 1.0F, 0)
        ' レンダリングに必要な情報の設定
        D3DDevice.BeginScene()

        ' 地面
        D3DDevice.Transform.World = loc_floor
        D3DDevice.Material = mat_floor
        mesh_floor.DrawSubset(0)

        '樹冠
        Dim i As Integer
        ' A year with no trees has a Start_no equal to the next year's, so the loops are skipped
        ' rather than run over an empty range.
        If Tree_NoMax(year) >= 1 Then
            For i = Start_no(year) To Start_no(year) + Tree_NoMax(year) - 1
                D3DDevice.Transform.World = loc_crown(i)
                ' Material changes per tree because crowns are coloured by plant type.
                D3DDevice.Material = mat_crown(If(pft(i) > UBound(mat_crown), 0, pft(i)))
                mesh_crown(i).DrawSubset(0)
            Next

            '幹
            D3DDevice.Material = mat_bole
            For i = Start_no(year) To Start_no(year) + Tree_NoMax(year) - 1
                D3DDevice.Transform.World = loc_bole(i)
                mesh_bole(i).DrawSubset(0)
            Next
        End If

        ' 描画の終了
        D3DDevice.EndScene()

        ' イメージを表示
        D3DDevice.Present()
        ' Flags are cleared only after Present, so any change made while the frame was drawn
        ' before this point is lost until the next change.
        Label_year.Text = year
        flag_year = False
        flag_camera = False

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' The slider's range is 1 to Year_max after file_read, so year always indexes a loaded
        ' year; once an empty file was read it starts at 0, a year with no trees.
        year = TrackBar1.Value
        Label_year.Text = year
        flag_year = True
    End Sub

    Private Sub Bt_view1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_view1.Click
        'プリセット１(斜め上からの視点）用の距離設定（3*+110）
        camera_distance = VScrollBar1.Maximum
        ' 360 puts the camera on the +y side of the floor centre (see the orbit formula in
        ' Timer1_Tick).
        camera_rotation = 360

        VScrollBar1.Visible = True
        VScrollBar2.Visible = True
        Label3.Visible = True
        Label4.Visible = True
        ' Setting Value from code does not raise the Scroll event, which is why camera_distance
        ' and camera_rotation are assigned directly above.
        VScrollBar1.Value = camera_distance
        VScrollBar2.Value = camera_rotation

        flag_camera = True
    End Sub

    Private Sub Bt_view2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bt_view2.Click
        '正射影の視点を設定
        camera_x = Side_length / 2
        ' Nearly straight down along +z; the small y offset of camera_distance/20 keeps the view
        ' direction from being exactly parallel to the (0,0,-1) up vector, which LookAtLH needs to
        ' build a valid view basis.
        camera_y = Side_length / 2 + camera_distance / 20
        camera_z = -10 - Side_length * 3

        lookAt_x = Side_length / 2
        lookAt_y = Side_length / 2
        lookAt_z = -15

        ' Hidden scroll bars tell Timer1_Tick not to recompute the orbit position, so this fixed
        ' camera survives later redraws.
        VScrollBar1.Visible = False
        VScrollBar2.Visible = False
        Label3.Visible = False
        Label4.Visible = False
        flag_camera = True
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll

        camera_distance = VScrollBar1.Value


        flag_camera = True
    End Sub

    Private Sub VScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar2.Scroll
        camera_rotation = VScrollBar2.Value
        flag_camera = True
    End Sub

    'File Open
    Private Sub OpenFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFileToolStripMenuItem.Click
        With OpenFileDialog1
            .CheckFileExists = True   ' 存在しない名前が指定されたとき警告メッセージを表示する
            .RestoreDirectory = True  ' ダイアログを閉じる前にディレクトリを復元する
            .Filter = "全てのファイル(*.*)|*.*|テキストファイル(*.txt)|*.txt"
            .FilterIndex = 2    '"テキストファイル(*.txt)"を選択状態にする
        End With
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Compared in lower case, so a name ending in ".TXT" is accepted too.
            If LCase(Path.GetExtension(OpenFileDialog1.FileName)) <> ".txt" Then
                MessageBox.Show("Specify text file!", "Error")
            Else
                Call file_read()
            End If
        End If
    End Sub

    ''' <summary>
    ''' File layout: each year starts with a line whose first field is its tree count N, followed by
    ''' N lines of nine comma-separated fields (trunk x, trunk y, crown x, crown y, trunk length,
    ''' crown height, trunk diameter, crown radius, plant type).
    ''' </summary>
    Sub file_read() 'データ読み込みのサブルーチン

        ' Text is decoded as Shift-JIS.
        Dim sr As New StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("Shift-JIS"))
        Dim buf() As String
        Dim xy_max, crown_radius, bole_radius, bole_length, x_loc, y_loc, crown_x, crown_y, crown_h As Single
        '*--------- 複数目使用する場合の準備 ----------------------------
        Dim no_max As Integer
        Dim i, j As Integer

        '前データのクリア
        If Year_max > 0 Then
            '* 凡例オブジェクトの前の削除
            For j = 1 To PFT_NoMax
                ' Legend boxes were numbered 1, 2, ... in ascending type order when created, so
                ' counting the set flags in the same order reaches exactly the boxes that were
                ' added.
                If PFT_OnOff(j) = True Then
                    no_max = no_max + 1
                    Me.Controls.Remove(legend(no_max))
                    legend(no_max).Image.Dispose()
                    legend(no_max).Dispose()
                End If
            Next
        End If


        '* -----------------------CSVファイル読み込み---------------------------------------
        year = 0
        ' year is reused here as the count of year blocks read so far, and no_max as the running
        ' total of trees.
        no_max = 0
        xy_max = 0

        'ダブルループはもっと減らすように改善
        'ダブルループとなっているのは時系列数（year）と1年ごとの樹木の数の変化が可能なため

        While sr.Peek <> -1
            buf = sr.ReadLine().Split(","c)
            ' Example with Count_max 50000: if 49990 trees are already stored and this header says
            ' 20, then 50010 > 50000, so reading stops and this year and all later ones are
            ' ignored.
            If no_max + CSng(buf(0)) > Count_max Then    'buf(0)はその年（step)の木の本数なので、CSVファイルの前提
                Exit While
            Else
                year = year + 1
                ' Arrays grow by one year, or by this year's tree count, on every header; Preserve
                ' keeps earlier entries.
                ReDim Preserve Start_no(year)   '緑化の最初の番号を記録
                ReDim Preserve Tree_NoMax(year)     '木の本数
                Tree_NoMax(year) = CSng(buf(0))
                no_max = no_max + CSng(buf(0))

                ReDim Preserve pft(no_max)

                ReDim Preserve mesh_crown(no_max)
                ReDim Preserve mesh_bole(no_max)
                ReDim Preserve loc_crown(no_max)
                ReDim Preserve loc_bole(no_max)
                '樹木の座標と、形状データを読み込む
                If Tree_NoMax(year) < 1 Then
                    ' A zero-count year has no tree lines, so the next line read is already the
                    ' next year's header.
                    Continue While  '木になっているのに最初だけで、x,y,r,Pftの情報がないファイルの対処(Sim_NO0367.csv)？
                Else
                    ' no_max already includes this year. Example: 10 earlier trees and 5 this year
                    ' give no_max 15, so rows 11 to 15 are filled.
                    For i = no_max - Tree_NoMax(year) + 1 To no_max     'その年の重複をさけて足していく
                        buf = sr.ReadLine().Split(","c)
                        x_loc = buf(0)  '幹のXの位置
                        y_loc = buf(1)  '幹のYの位置
                        crown_x = buf(2)    '樹冠のXの位置
                        crown_y = buf(3)    '樹冠のYの位置
                        bole_length = buf(4)      '幹の長さ
                        crown_h = buf(5)    '樹冠の高さ
                        ' The file gives the trunk diameter; Mesh.Cylinder takes a radius.
                        bole_radius = CSng(buf(6)) / 2   '幹の半径
                        crown_radius = buf(7)      'クラウド半径
                        pft(i) = CSng(buf(8)) 'PFTタイプ数

                        ' 樹冠のメッシュを円柱（チューブ）
                        mesh_crown(i) =
                        Mesh.Cylinder(D3DDevice, crown_radius, crown_radius, crown_h, 20, 1)
                        ' 幹のメッシュ作成
                        mesh_bole(i) =
                        Mesh.Cylinder(D3DDevice, bole_radius, bole_radius, bole_length, 20, 1)

                        'locはtranslateだけなので、回転をしていないためxyzの順で並んでいてよい
                        loc_crown(i).Translate(crown_x, crown_y, -bole_length - crown_h / 2)
                        ' Cylinders are built along z and centred on the origin, so the trunk is
                        ' shifted to span z 0 to -bole_length and the crown to span -bole_length
                        ' to -bole_length-crown_h, sitting on top of the trunk in this scene's
                        ' -z-up frame.
                        loc_bole(i).Translate(x_loc, y_loc, -bole_length / 2)

                        ' 全てのデータの中で、最大のPFTを箱

                        If PFT_NoMax < pft(i) Then
                            ' Never reset between files, so it keeps the largest type seen in any
                            ' file loaded during this session.
                            PFT_NoMax = pft(i)
                        End If

                        ' 座標の最大値を記録する
                        If x_loc > xy_max Then
                            ' xy_max ends as the largest x or y of any trunk or crown; it starts at
                            ' 0, so negative coordinates never lower it.
                            xy_max = x_loc
                        End If
                        If y_loc > xy_max Then
                            xy_max = y_loc
                        End If
                        If crown_x > xy_max Then
                            xy_max = crown_x
                        End If
                        If crown_y > xy_max Then
                            xy_max = crown_y
                        End If
                    Next

                End If
            End If
        End While

        ' 時系列の最大ステップ数
        Year_max = year
        ' ファイルのクローズ
        sr.Close()


        ' シミュレーション領域の横幅サイズの設定
        '小数点１の切り上げ、内部かんは30固定値、ステップ１ｍ
        Side_length = Int(xy_max * 10.0) / 10
        ' Int(xy_max*10)/10 truncates to one decimal and assignment to the Integer field rounds;
        ' e.g. 47.86 gives 47.8 and then 48. Smaller stands are widened to 30.
        If Side_length <= 30 Then
            Side_length = 30
        End If

        ' 地面の最大サイズ設定（3*+110）
        VScrollBar1.Maximum = Side_length * 3 + 110
        ' Distance range is half to all of 3*Side_length+110; for Side_length 48 that is 127 to
        ' 254, starting at 254.
        VScrollBar1.Minimum = VScrollBar1.Maximum / 2
        VScrollBar1.Value = VScrollBar1.Maximum
        camera_distance = VScrollBar1.Value

        '地面のデータ設定(面積，中央の座標，幹のズレ）
        mesh_floor =
            Mesh.Box(D3DDevice, Side_length, Side_length, 0.1F)
        ' The floor box spans 0 to Side_length in x and y; its centre at z 0.5 puts it just below
        ' the trunk bases, since up is -z.
        loc_floor.Translate(Side_length / 2, Side_length / 2, 0.5F)


        '* -----------------------データ取り込み終了---------------------------------------


        '* -----------------------取り込んだデータの年別インデックスの作成-----------------
        ' An empty file, or one whose first year passes Count_max, gives no years at all.
        If Year_max > 0 Then Start_no(1) = 1
        For year = 2 To Year_max
            ' Example: counts 3, 0, 4 give starts 1, 4, 4; the empty year shares the next year's
            ' start.
            Start_no(year) = Start_no(year - 1) + Tree_NoMax(year - 1)
        Next year
        '* -----------------------取り込んだデータの年別インデックスの作成終了-------------


        '* -----------------------取り込んだデータのPFT別インデックスの作成（他のPFTを使用するか)-----------------
        ReDim PFT_OnOff(PFT_NoMax)

        '使用するPFTの年を記録するインデックスの準備
        For i = 1 To PFT_NoMax
            ' Cleared so that types used only by a previously loaded file are not listed.
            PFT_OnOff(i) = False
        Next

        '使用するPFTを記録するインデックス、下地を作成

        For year = 1 To Year_max
            If Tree_NoMax(year) < 1 Then
                Continue For
            End If
            For i = Start_no(year) To Start_no(year) + Tree_NoMax(year) - 1
                ' Every type found in any year is marked; type 0 gets a flag but the legend loop
                ' below starts at 1.
                PFT_OnOff(pft(i)) = True
            Next
        Next
        '* -----------------------データ取り込み終了---------------------------------------

        '* -----------------------凡例の作成の準備---------------------------------------
        ReDim legend(PFT_NoMax)

        ' j counts only the types present, so boxes are packed with no gaps.
        j = 0
        For i = 1 To PFT_NoMax
            If PFT_OnOff(i) = True Then
                '凡例を生成
                'Pftだけを取り出し
                j = j + 1
                legend(j) = New PictureBox

                ' 凡例の大きさを設定する
                legend(j).Size = New System.Drawing.Size(64, 64)
                legend(j).SizeMode = PictureBoxSizeMode.Zoom

                ' 凡例の位置を設定する
                legend(j).Location = New System.Drawing.Point(10, (j * 64) - 34)
                Select Case i
                    Case 1
                        legend(j).Image = My.Resources.PFT01
                    Case 2
                        legend(j).Image = My.Resources.PFT02
                    Case 3
                        legend(j).Image = My.Resources.PFT03
                    Case 4
                        legend(j).Image = My.Resources.PFT04
                    Case 5
                        legend(j).Image = My.Resources.PFT05
                    Case 6
                        legend(j).Image = My.Resources.PFT06
                    Case 7
                        legend(j).Image = My.Resources.PFT07
                    Case 8
                        legend(j).Image = My.Resources.PFT08
                    Case 9
                        legend(j).Image = My.Resources.PFT09
                    Case 10
                        legend(j).Image = My.Resources.PFT10
                    Case 11
                        legend(j).Image = My.Resources.PFT11
                    Case 12
                        legend(j).Image = My.Resources.PFT12
                    Case 13
                        legend(j).Image = My.Resources.PFT13
                    Case 14
                        legend(j).Image = My.Resources.PFT14
                    ' Covers any type number above 14.
                    Case Else
                        legend(j).Image = My.Resources.PFT00
                End Select

                ' 凡例をFormに追加
                Me.Controls.Add(legend(j))
            End If
        Next

        '* -----------------------凡例の作成の準備終了---------------------------------------


        '* -----------------------トラックバーの調整と、読み込んだ形状データの1年目呼出--------------------
        '  時系列の表示を最終にする
        year = Year_max
        ' The slider ends on the last year, and file_read finishes showing that year.
        TrackBar1.Maximum = year
        TrackBar1.Visible = True
        TrackBar1.Value = year
        Label_year.Text = year

        '* -----------------------描画の準備と、０字のデータ描画--------------------
        flag_year = True
        ' 描画イベントの起動
        Timer1.Enabled = True


    End Sub


    ''' <summary>
    ''' End stops the process at once without running the form's closing events.
    ''' </summary>
    Private Sub CloseApplicationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseApplicationToolStripMenuItem.Click
        End
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem1.Click
        ' Setting Owner keeps the About dialog above this form and centred relative to it if its
        ' start position uses the owner.
        About.Owner = Me
        About.ShowDialog()
    End Sub

    Private Sub OpenHelpWebPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenHelpWebPageToolStripMenuItem.Click
        Try
            ' A relative path is resolved against the current working directory, so it works only
            ' when that directory contains the help folder.
            Help.ShowHelp(Me, "help/index.html")
        Catch ex As Exception
            MessageBox.Show("Help Webpage is Not available")
        End Try

    End Sub
End Class
