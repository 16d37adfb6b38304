''' <summary>
''' Gathers the constants the launcher shares: the project name, the two labels for the permission
''' choice, relative paths under an admin folder for the settings file, the executable and an error
''' script, and the node paths used to read and write the settings XML. The node paths are absolute
''' from a setting root and grouped by topic: authority, target directory, switch-user credentials,
''' per-extension filters and registry entries.
''' </summary>
Module ModConst
    '定数値

    '*プロジェクトパス
    Public Const PROJECT_NAME As String = "InstallLauncher"
    '権限設定
    Public Const COMBO_AUTHOR_FULL As String = "フルアクセス"
    ''' <summary>
    ''' Display text for the permission choice, paired with the full-access label above.
    ''' </summary>
    Public Const COMBO_AUTHOR_FILTER As String = "拡張子フィルター"

    ''' <summary>
    ''' These paths begin with a backslash so they can be appended directly to a base directory
    ''' string; Path.Combine would treat them as rooted and drop the base.
    ''' </summary>
    Public Const SETTING_XML_FILE As String = "\admin\Property.xml"
    ''' <summary>
    ''' Unlike its neighbours, this path carries no file extension.
    ''' </summary>
    Public Const APP_PATH_FILE As String = "\admin\Execute"
    ''' <summary>
    ''' A bare file name with no directory part.
    ''' </summary>
    Public Const APP_NAME As String = "brarivo.exe"
    Public Const ERR_VBS As String = "\admin\Err.vbs" 'エラー用vbs


    'キー
    Public Const KEY As String = "blackcoffee"

    '設定値情報
    '登録権限チェック
    Public Const SET_AUTH_REGIST As String = "/setting/auth/regist"
    '権限コンボチェック
    Public Const SET_AUTH_FULL As String = "/setting/auth/full"
    ''' <summary>
    ''' The filter group below holds one node for each of eight extensions.
    ''' </summary>
    Public Const SET_AUTH_FILTER As String = "/setting/auth/filter"
    '作成物ディレクトリ
    Public Const SET_PATH_APPPATH As String = "/setting/path/apppath"
    'ユーザ名
    Public Const SET_SWITCH_USER As String = "/setting/switchuser/user"
    'パスワード
    Public Const SET_SWITCH_PASS As String = "/setting/switchuser/password"
    'ドメイン
    Public Const SET_SWITCH_DOMAIN As String = "/setting/switchuser/domain"
    '管理者権限チェック
    Public Const SET_SWITCH_FLG As String = "/setting/switchuser/flg"
    'exe
    Public Const SET_FILTER_EXE As String = "/setting/filter/exe"
    'msi
    Public Const SET_FILTER_MSI As String = "/setting/filter/msi"
    'vbs
    Public Const SET_FILTER_VBS As String = "/setting/filter/vbs"
    'bat
    Public Const SET_FILTER_BAT As String = "/setting/filter/bat"
    'cmd
    Public Const SET_FILTER_CMD As String = "/setting/filter/cmd"
    'js
    Public Const SET_FILTER_JS As String = "/setting/filter/js"
    'inf
    Public Const SET_FILTER_INF As String = "/setting/filter/inf"
    'jar
    Public Const SET_FILTER_JAR As String = "/setting/filter/jar"
    '選択されたレジストリ
    Public Const SET_REG_REG As String = "/setting/reg/reg"
    '登録件数
    Public Const SET_REG_NUM As String = "/setting/reg/num"
    '登録済みのレジストリDAY1
    Public Const SET_REG_DAY1 As String = "/setting/reg/day1"
    '登録済みのレジストリDAY2
    Public Const SET_REG_DAY2 As String = "/setting/reg/day2"
    '登録済みのレジストリ
    Public Const SET_REG_NAME As String = "/setting/reg/name"

End Module
