Imports System.Windows.Forms
Namespace Numeric
Public Class NewtonRaphsonClass

    Private iter As Integer
    Private imax As Integer
    Private xrold As Double
    Private xr As Double
    Private xi As Double
    Private er As Double
    Private dfxi As Double
    Private fxi As Double
    Private x0 As Double
    Private tol As Double

#Region "Métodos"
    '---------------------------------------------------------------------*
    'DESCRIPCIÓN:   Método utilizado en el cálculo de raices              *
    '               Halla las raices de f(x)=cos(xi)-xi^3 usando el       *
    '               método de Newton -Rapshon                             *
    '---------------------------------------------------------------------*
    Public Function NewtonR(ByVal xi As Double, ByVal ListView1 As ListView) As Double
        imax = 100
        iter = 1
        tol = 0.00001
        Do While iter <= imax
            xrold = xr
            fxi = System.Math.Cos(xi) - System.Math.Pow(xi, 3)
            dfxi = -System.Math.Sin(xi) - 3 * System.Math.Pow(xi, 2)

            If dfxi = 0 Then
                MsgBox("La derivada f'(x)=0, no se puede realizar el calculo", MsgBoxStyle.Critical)
                Exit Do
            End If
            '*---Aproximar el valor de la raız     */
            xr = xi - (fxi / dfxi)

            '*---Tasa de Cambio     */
            If xr = 0 Then
            Else
                er = System.Math.Abs((xr - xrold) / xr)
            End If

            xi = xr

            'Se insertan los diferentes valores a la tabla
            'mediante un arreglo
            Dim itm As System.Windows.Forms.ListViewItem
            itm = ListView1.Items.Add(iter.ToString)
            itm.SubItems.Add(xr.ToString)
            itm.SubItems.Add(er.ToString)
            itm.SubItems.Add(fxi.ToString)
            itm.SubItems.Add(dfxi.ToString)

            iter = iter + 1
            'Verificar si la aproximación con el criterio requerido
            If er <= tol Then
                Exit Do
            End If
            'Verificar si las iteraciones no excede el máximo definido
            If (er <= tol) = False And iter > imax Then
                MsgBox("El metodo fracaso despues de  " & iter & "  iteracion(es)", MsgBoxStyle.Critical)
            End If
        Loop

        NewtonR = xr

    End Function
#End Region
End Class
End Namespace
