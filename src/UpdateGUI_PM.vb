Imports Profile.PublicClass
Imports Profile.Core.Events
Imports Profile.Model.PrintQs_OutputModels
Imports Microsoft.Win32
Imports System.Web
Imports System.Collections.Specialized.BitVector32
Imports System.Net.WebRequestMethods
Imports ProcessView.DB
Imports System.Xml.Serialization

Partial Public Class UpdateGUI_PM

    '型式
    Private Shared ma As Short
    '表示状態
    Private Shared mb As Short
    'リアルOrシミュレーションフラグ
    Private Shared md As Short
    'ポートNo
    Private Shared [me] As Short
    '通信タイプ(TCP or UDP)
    Private Shared mf As Short
    'コネクション
    Private Shared mg As Short
    'メモリー
    Private Shared mh As Short
    '実行モード
    Private Shared mi As Short

End Class
