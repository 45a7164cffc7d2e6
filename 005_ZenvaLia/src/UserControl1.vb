Partial Class UserControl1

End Class
