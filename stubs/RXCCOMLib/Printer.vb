' Stand-in for the virtual printer driver library RXCCOMLib (PrinterFactory, Printer,
' CollisionResolution). The program's own part of it, the IDevMode interface, stays in the
' program (RXCCOMLib/IDevMode.vb); a printer's DevMode is an object that implements that
' interface and keeps the settings the program gives it.
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies

Namespace RXCCOMLib

    Public Enum CollisionResolution As Integer
        overwrite = 0
    End Enum

    ''' <summary>Sets up the virtual printers by name; the same name gives the same printer.</summary>
    Public Class PrinterFactory

        Private Shared ReadOnly drucker As New Dictionary(Of String, Printer)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal server As String, ByVal printerName As String) As Printer
            Get
                SyncLock drucker
                    If Not drucker.ContainsKey(printerName) Then drucker(printerName) = New Printer(printerName)
                    Return drucker(printerName)
                End SyncLock
            End Get
        End Property

    End Class

    Public Class Printer

        Public ReadOnly Property Name As String
        Public Property ProtectionKey As String = ""
        Public Property ProtectionDevCode As String = ""

        ''' <summary>The device settings; an object that implements the program's RXCCOMLib.IDevMode.</summary>
        Public ReadOnly Property DevMode As Object

        Friend Sub New(ByVal druckerName As String)
            Name = druckerName
            DevMode = New DevModeEinstellungen(DevModeTyp()).GetTransparentProxy()
        End Sub

        ''' <summary>The interface RXCCOMLib.IDevMode as the program declares it.</summary>
        Private Shared Function DevModeTyp() As Type
            For Each a As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim t As Type = a.GetType("RXCCOMLib.IDevMode", False)
                If t IsNot Nothing Then Return t
            Next
            Throw New InvalidOperationException("RXCCOMLib.IDevMode ist nicht geladen.")
        End Function

    End Class

    ''' <summary>
    ''' Keeps the values set through the interface's properties (the default property by its
    ''' parameter name) and hands them back; Set() has nothing more to hand on to.
    ''' </summary>
    Friend Class DevModeEinstellungen
        Inherits RealProxy

        Private ReadOnly werte As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal schnittstelle As Type)
            MyBase.New(schnittstelle)
        End Sub

        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim aufruf As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim name As String = aufruf.MethodName
            Dim ergebnis As Object = Nothing
            If name.StartsWith("set_") Then
                werte(Schluessel(name.Substring(4), aufruf.Args, aufruf.ArgCount - 1)) = aufruf.Args(aufruf.ArgCount - 1)
            ElseIf name.StartsWith("get_") Then
                Dim schl As String = Schluessel(name.Substring(4), aufruf.Args, aufruf.ArgCount)
                If Not werte.TryGetValue(schl, ergebnis) Then
                    Dim rueckgabe As Type = CType(aufruf.MethodBase, Reflection.MethodInfo).ReturnType
                    If rueckgabe.IsValueType Then ergebnis = Activator.CreateInstance(rueckgabe)
                End If
            End If
            Return New ReturnMessage(ergebnis, Nothing, 0, aufruf.LogicalCallContext, aufruf)
        End Function

        ''' <summary>A property's name; an indexed one adds its parameter, e.g. FormatParameter(Compression).</summary>
        Private Shared Function Schluessel(ByVal eigenschaft As String, ByVal args As Object(), ByVal anzahlIndex As Integer) As String
            If anzahlIndex = 0 Then Return eigenschaft
            Return eigenschaft & "(" & String.Join(",", args.Take(anzahlIndex)) & ")"
        End Function

    End Class

End Namespace
