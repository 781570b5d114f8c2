''' <summary>
''' Supplies IDataErrorInfo through reflection, for derived classes that declare public
''' parameterless methods named Error followed by a property name. Item(columnName) finds the
''' writable property whose name matches columnName, ignoring case, and returns the result of its
''' Error method. Error returns "Error" as soon as any public method whose name starts with Error,
''' ignoring case, returns something other than Nothing, and returns Nothing otherwise.
''' </summary>
Public MustInherit Class ClassGridViewData
	Implements ComponentModel.IDataErrorInfo
	'一部フィールドを省略しているので注意
	'IDataErrorInfoはXls Pathのチェックと表示にのみ使用
	'エラーチェックのやり方
	'各フィールドにMustOverridableなpublic Overrides Function Errorフィールド名(){Return "None"}で定義しておく
	'ここではnameプロパティよると表示されるエラーを検査するだけ

	Private Const METHOD_HEADER As String = "Error"

	Public ReadOnly Property [Error]() As String Implements System.ComponentModel.IDataErrorInfo.Error
		Get
			For Each mi In Me.GetType.GetMethods
				If mi.Name.Length <= METHOD_HEADER.Length Then Continue For '要素数が規定数以下なら比較しない
				If String.Compare(Left(mi.Name, METHOD_HEADER.Length), METHOD_HEADER, True) = 0 Then 'エラーメソッドかどうか
					If Not Me.GetType.InvokeMember(
							mi.Name,
							Reflection.BindingFlags.InvokeMethod,
							Nothing,
							Me,
							Nothing) Is Nothing Then Return METHOD_HEADER
				End If
			Next

			Return Nothing
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal columnName As String) As String Implements System.ComponentModel.IDataErrorInfo.Item
		Get
			Dim t As Type = Me.GetType()
			For Each pi In t.GetProperties
				' Any writable property that may be asked for needs a matching public Error
				' method, because InvokeMember is called without checking that the method exists.
				If Not pi.CanWrite Then Continue For 'readonlyなプロパティをチェック対象から除外(Errorメソッドが働かないことまたはプロパティが存在しないことを意味する)

				If String.Compare(pi.Name, columnName, True) = 0 Then
					Return t.InvokeMember(
							METHOD_HEADER & pi.Name,
							Reflection.BindingFlags.InvokeMethod,
							Nothing,
							Me,
							Nothing)
				End If
			Next

			Return Nothing
		End Get
	End Property
End Class
