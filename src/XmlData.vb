''' <summary>
''' 画面定義 (INI\MT0520_予約入力.xml)　XmlSerializer で読み書きする
''' </summary>
''' <remarks>キー項目は "名称,Level,Init,Index,TabStop,Focus,NewSet,Memo1,Memo2" の9項目 (fncMake1Line)</remarks>
Public Class XmlData
    Public XmlTitle As String           'タイトル
    Public XmlMyPrinter As String       'プリンター
    Public Xml店舗 As String
    Public Xml予約番号 As String
    Public Xml特売名称 As String
    Public Xml適用日付 As String
    ' マスター名称 (未設定なら既定の名称を使う)
    Public XmlTENPO As String
    Public XmlBUMON As String
    Public XmlSIIRE As String
    Public XmlSYOHN As String
    Public XmlTANTO As String
End Class

''' <summary>
''' ハンディー設定 (INI\Handy_B.xml / Handy.xml)　各項目の桁数
''' </summary>
Public Class HandyIni
    Public Xml桁数_区分 As String
    Public Xml桁数_店番 As String
    Public Xml桁数_号機 As String
    Public Xml桁数_汎用 As String
    Public Xml桁数_JAN As String
    Public Xml桁数_数量 As String
    Public Xml桁数_日付 As String
    Public Xml桁数_時刻 As String
    Public Xml桁数_担当 As String
    Public Xml桁数_仕入先 As String
End Class
