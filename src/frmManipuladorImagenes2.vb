''' <summary>
''' Versión PRO de frmManipuladorImagenes (la llaman cuando ACTIVAR_OPCIONES_PROFESIONAL): el mismo
''' trabajo con los textos de frm14 y la casilla "mantener proporciones" a la vista, para poder
''' elegir también el alto.
''' </summary>
Public Class frmManipuladorImagenes2

    Protected Overrides ReadOnly Property EsVersionPro As Boolean
        Get
            Return True
        End Get
    End Property

End Class
