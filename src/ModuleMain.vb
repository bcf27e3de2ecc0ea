' Holds program-wide public state, a startup mode and several file paths, which any code in the
' project can read or assign.
Option Strict On
Option Explicit On

''' <summary>
''' Module members are implicitly shared, so each field exists once for the whole program rather
''' than per instance.
''' </summary>
Module ModuleMain
    '起動モード
    Public pMode As Long
    'ファイルパス
    Public pFilePathBagData As String            'セット
    Public pFilePathColorDat As String            'セット
    Public pFilePathBagType As String               'セット
    Public pFilePathTypeReference As String     'ユーザセット
    Public pFilePathBuzaiGenka As String        'ユーザセット
    Public pFilePathBuzaiTmp As String          'テンポラリーCSV
End Module
