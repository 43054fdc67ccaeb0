' Turns an enum value into the text of its DescriptionAttribute, such as the Programmtyp names,
' and otherwise returns its plain name.
Imports System.Reflection
Imports System.Reflection.Assembly
Imports System.ComponentModel

Public Module Globales


    Function ToDescription(ByVal en As [Enum]) As String
        ' A combined flags value or an undefined number yields no matching member, so ToString is
        ' returned unchanged.
        Dim memInfo As MemberInfo() = en.[GetType]().GetMember(en.ToString())

        If memInfo IsNot Nothing AndAlso memInfo.Length > 0 Then
            Dim attrs As Object() = memInfo(0).GetCustomAttributes(GetType(DescriptionAttribute), False)

            If attrs IsNot Nothing AndAlso attrs.Length > 0 Then
                Return (CType(attrs(0), DescriptionAttribute)).Description
            End If
        End If

        Return en.ToString()
    End Function


End Module
