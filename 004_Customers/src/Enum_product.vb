''' <summary>
''' Column indexes of the product grid on the settings window (ForSet.dg_product).
''' </summary>
Public Enum Enum_product
    product_no = 0
    item_name = 1
    category1_name = 2
    category2_name = 3
    category3_name = 4
End Enum
