' Lets designer code serialization rebuild a FtInListItem from a single (String, Double, Double)
' constructor call, while every other conversion falls back to ExpandableObjectConverter.
Namespace SYVEZA
Public Class FtInListItemConverter
   Inherits System.ComponentModel.ExpandableObjectConverter

   Public Overrides Function CanConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
      If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
         Return True
      End If

      Return MyBase.CanConvertTo(context, destinationType)
   End Function

   Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
      If destinationType Is GetType(System.ComponentModel.Design.Serialization.InstanceDescriptor) Then
         ' The parameter types looked up here must line up with the argument order used below:
         ' Text, then LeftValue, then RightValue.
         Dim ci As System.Reflection.ConstructorInfo = GetType(FtInListItem).GetConstructor(New Type() {GetType(String), GetType(Double), GetType(Double)})
         Dim item As FtInListItem = CType(value, FtInListItem)
         ' Passing True marks the descriptor as complete, so the serializer needs no further
         ' property assignments after construction.
         Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ci, New Object() {item.Text, item.LeftValue, item.RightValue}, True)
      End If

      Return MyBase.ConvertTo(context, culture, value, destinationType)
   End Function
End Class
End Namespace
