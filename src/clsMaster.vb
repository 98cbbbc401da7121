Option Explicit On

Namespace clsSYOHN

    ''' <summary>
    ''' Product master.
    ''' </summary>
    Public Class mclsSYOHN

        ''' <summary>
        ''' One product lookup: the caller fills company, store and code of entry 0, and fnc商品_get
        ''' fills the name.
        ''' </summary>
        Public Structure SYOHN
            Dim mintKAISYA As Integer '-- 会社
            Dim mintTENPO As Integer '-- 店CD
            ''' <summary>
            ''' Long because product codes such as 4901234567890 are larger than Integer's maximum
            ''' of 2147483647.
            ''' </summary>
            Dim mlngCD As Long '-- 商品CD
            Dim mstrNM As String '-- 商品名
        End Structure

        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Only entry 0 is read and written, so the caller must size the array and set its keys
        ''' before the lookup.
        ''' </summary>
        Public mudtSYOHN() As SYOHN

        ''' <summary>
        ''' Looks up the name of the product in entry 0 by company, store and code; False when there
        ''' is none.
        ''' </summary>
        Public Function fnc商品_get() As Boolean
            ' Object, because ExecuteScalar gives Nothing when no row matches and DBNull when the
            ' row's NM is null.
            Dim objNM As Object

            Using cmd As New Npgsql.NpgsqlCommand("SELECT NM FROM SYOHN WHERE KAISYA = @KAISYA AND TENPO = @TENPO AND CD = @CD", mcnnMate)
                cmd.Parameters.AddWithValue("KAISYA", mudtSYOHN(0).mintKAISYA)
                cmd.Parameters.AddWithValue("TENPO", mudtSYOHN(0).mintTENPO)
                cmd.Parameters.AddWithValue("CD", mudtSYOHN(0).mlngCD)
                objNM = cmd.ExecuteScalar()
            End Using
            ' Both cases give False and leave mstrNM as it was, so a name from an earlier lookup
            ' stays in the entry.
            If objNM Is Nothing OrElse IsDBNull(objNM) Then Return False
            mudtSYOHN(0).mstrNM = CStr(objNM)
            Return True
        End Function

    End Class

End Namespace

Namespace clsSIIRE

    ''' <summary>
    ''' Supplier master.
    ''' </summary>
    Public Class mclsSIIRE

        ''' <summary>
        ''' One supplier lookup keyed by company and supplier code only; unlike products, suppliers
        ''' have no store in the key.
        ''' </summary>
        Public Structure SIIRE
            Dim mintKAISYA As Integer '-- 会社
            Dim mintCD As Integer '-- 仕入先CD
            Dim mstrNM As String '-- 仕入先名
        End Structure

        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' As with products, only entry 0 is used, and the caller sets its keys first.
        ''' </summary>
        Public mudtSIIRE() As SIIRE

        ''' <summary>
        ''' Looks up the name of the supplier in entry 0 by company and code; False when there is none.
        ''' </summary>
        Public Function fnc仕入先_get() As Boolean
            Dim objNM As Object

            Using cmd As New Npgsql.NpgsqlCommand("SELECT NM FROM SIIRE WHERE KAISYA = @KAISYA AND CD = @CD", mcnnMate)
                cmd.Parameters.AddWithValue("KAISYA", mudtSIIRE(0).mintKAISYA)
                cmd.Parameters.AddWithValue("CD", mudtSIIRE(0).mintCD)
                objNM = cmd.ExecuteScalar()
            End Using
            ' No row or a null name gives False and leaves mstrNM unchanged.
            If objNM Is Nothing OrElse IsDBNull(objNM) Then Return False
            mudtSIIRE(0).mstrNM = CStr(objNM)
            Return True
        End Function

    End Class

End Namespace

' The masters below are only created and handed the connection and the common class by main.
Namespace clsTENPO
    Public Class mclsTENPO
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsDBNRI
    Public Class mclsDBNRI
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsBUNRI
    Public Class mclsBUNRI
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsBUMON
    Public Class mclsBUMON
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsMAKER
    Public Class mclsMAKER
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsCLASS
    Public Class mclsCLASS
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsTANTO
    Public Class mclsTANTO
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsREGMF
    Public Class mclsREGMF
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsKMF
    Public Class mclsKMF
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsSNAME
    Public Class mclsSNAME
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace clsSYSTM
    Public Class mclsSYSTM
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace frmMASTER_GET
    ''' <summary>
    ''' This class names the common class mobjCmn rather than mobjcommDB, so code that sets it must
    ''' use that name.
    ''' </summary>
    Public Class mfrmMASTER_GET
        Public mcnnMate As Npgsql.NpgsqlConnection
        Public mobjCmn As clsCommDB.mclsCommDB
    End Class
End Namespace

Namespace Frmモニター明細
    Public Class mFrmモニター明細
        ''' <summary>
        ''' The connection field here is gcnnMate, and no common class field is declared.
        ''' </summary>
        Public gcnnMate As Npgsql.NpgsqlConnection

        ''' <summary>
        ''' 基本項目 and 取得項目 have the same single field but are distinct types, so a value of one can't
        ''' be assigned to the other.
        ''' </summary>
        Public Structure 基本項目
            Dim mstrName As String '-- 項目名
        End Structure

        Public Structure 取得項目
            Dim mstrName As String '-- 項目名
        End Structure
    End Class
End Namespace

Namespace cls共通
    ''' <summary>
    ''' Both classes in this namespace are empty: they declare no members.
    ''' </summary>
    Public Class mFrmPassWord
    End Class

    Public Class mCls日付管理
    End Class
End Namespace

Namespace NnsTextBox
    ''' <summary>
    ''' A WinForms TextBox subclass whose flag is Shared, so one value holds for every box in the
    ''' process; tests set and clear it directly around F12.
    ''' </summary>
    Public Class NnsTextBox
        Inherits TextBox

        ''' <summary>Set while an input box holds a wrong value; F12 then moves the focus on.</summary>
        Public Shared NnsErrValueSh As Boolean
    End Class
End Namespace
