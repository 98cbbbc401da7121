Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

Namespace clsCommDB

    ''' <summary>
    ''' Common class: reads the settings file beside the exe, opens the database, reads the
    ''' database clock and saves the settings back.
    ''' </summary>
    Public Class mclsCommDB

        ''' <summary>
        ''' The settings as the file holds them: every value is text, e.g. operator 42 is "00042".
        ''' </summary>
        Public Class 初期設定
            Public Xml会社 As String
            Public Xml店舗 As String
            Public Xml名称 As String
            Public Xml端末 As String
            Public Xml端末名称 As String
            Public Xml担当者 As String
            Public Xml複数起動 As String
            Public Xmlオラクル As String '-- 接続文字列
            Public XmlCSV_READ_PATH As String
            Public XmlCSV_READ_PATHLast As String
            Public XmlCSV_READ_Last As String
            Public XmlCSV_WRITE_PATH As String
            Public XmlCSV_WRITE_PATHLast As String
            Public XmlCSV_WRITE_Last As String
            Public XmlEXCEL_PATH As String
            Public XmlPDF_PATH As String
            Public XmlLOG_PATH As String
            Public XmlLOG As String
            Public Xml端末Level As String
            Public Xml担当Level As String
            Public XmlメンテMode As String
            Public Xml実行チェック As String
            Public XmlSuperPassWord As String
            Public XmlPrintNo As String
            Public Xml検索 As String
            Public Xml処理店舗 As String
        End Class

        Public Const mstrXML_FILE As String = "MT0211.xml" '-- 設定ファイル名

        Public mstrPATH As String
        Public Xml初期設定 As New 初期設定
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mintSYSDATE As Integer '-- yyyymmdd
        Public mintSYSDATE_Time As Integer '-- hhmmss

        ''' <summary>
        ''' Reads the settings file in mstrPATH; False when it is missing or unreadable.
        ''' </summary>
        Public Function pfc共通開始() As Boolean
            Try
                Using stm As New FileStream(Path.Combine(mstrPATH, mstrXML_FILE), FileMode.Open, FileAccess.Read)
                    Xml初期設定 = CType(New XmlSerializer(GetType(初期設定)).Deserialize(stm), 初期設定)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Opens mcnnMate with the connection string of Xmlオラクル; False when it can't be reached.
        ''' </summary>
        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate = New Npgsql.NpgsqlConnection(Xml初期設定.Xmlオラクル)
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function pfcGetSysdate() As Boolean
            Dim dtmNow As Date

            Using cmd As New Npgsql.NpgsqlCommand("SELECT LOCALTIMESTAMP", mcnnMate)
                dtmNow = CDate(cmd.ExecuteScalar())
            End Using
            mintSYSDATE = CInt(Format(dtmNow, "yyyyMMdd"))
            mintSYSDATE_Time = CInt(Format(dtmNow, "HHmmss"))
            Return True
        End Function

        ''' <summary>
        ''' Saves the settings back to the file in mstrPATH.
        ''' </summary>
        Public Sub psb共通終了()
            Using stm As New FileStream(Path.Combine(mstrPATH, mstrXML_FILE), FileMode.Create)
                Call New XmlSerializer(GetType(初期設定)).Serialize(stm, Xml初期設定)
            End Using
        End Sub

    End Class

End Namespace
