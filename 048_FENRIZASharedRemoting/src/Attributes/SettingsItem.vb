Namespace Attributes

  ''' <summary>
  ''' Marks a property of the settings class as a row of tblSetting: DefaultValue is the text stored
  ''' when the setting does not exist yet, Description explains the setting.
  ''' </summary>
  <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False, Inherited:=True)> _
  Public Class SettingsItem
    Inherits Attribute

    Private _DefaultValue As String = String.Empty
    Private _Description As String = String.Empty

    Public Sub New(ByVal psDefaultValue As String, ByVal psDescription As String)
      MyBase.New()
      _DefaultValue = If(psDefaultValue, String.Empty)
      _Description = If(psDescription, String.Empty)
    End Sub

    Public ReadOnly Property DefaultValue() As String
      Get
        Return _DefaultValue
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return _Description
      End Get
    End Property

  End Class

End Namespace
