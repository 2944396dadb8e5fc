' Compares the pricing section of the form against the current project record, Project(PCurrent),
' writes each differing value back into that record, and reports every change as text. Nine
' product slots are checked in turn, each with an ID, a cost, an MSRP and a family. After them
' come the pricing formula, the rationale and the total prototype cost. Two change logs are built
' side by side: a full one with every change, and a shorter one that leaves out cost and formula
' changes and groups each product's lines into a paragraph. Both logs come back in one string
' separated by ChrW(2), and the record has already been updated when the method returns.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the full log, then ChrW(2), then the short log. Each differing field is overwritten
    ''' as soon as it is logged, so a second call with unchanged boxes finds nothing to report and
    ''' returns ChrW(2) alone. Callers therefore get each change reported once and must split the
    ''' result on that character. Nothing here reverts the record, so the edits stay even if the
    ''' returned text is discarded.
    ''' </summary>
    Private Function UpdatePricingLog() As String
        ' l collects the full log. Every change detected below is appended here as one or more
        ' lines, each ending in CrLf.
        Dim l As String = ""
#Disable Warning
        ' Under On Error Resume Next, a statement that raises an error is skipped and the next one
        ' runs, so one failing conversion or assignment does not stop the method. The field
        ' involved may then keep its old value while later fields are still compared and logged.
        On Error Resume Next
#Enable Warning
        ' Records whether the current product's ID, MSRP or family changed. It decides whether an
        ' ID header line goes before an MSRP change, and whether the product's paragraph in the
        ' short log is closed with a blank line. It is reset after each product.
        Dim bProductChanged As Boolean = False
        Dim prefix As String = ""
        ' i collects the short log: IDs, MSRPs, families, the rationale and the prototype cost,
        ' but no product costs and no formula.
        Dim i As String = ""
        ' Product 1 uses TextBox82 for its ID, TextBox78 for cost, TextBox79 for MSRP and
        ' TextBox113 for family. The box is trimmed before comparing but the stored value is not.
        ' VB string comparison treats Nothing as "", so an unset ID and an empty box count as
        ' equal. Example: stored "A100" and box "A100 " compare equal, and nothing is logged.
        If Project(PCurrent).PricingProduct <> Trim(TextBox82.Text) Then
            ' The old value is read from the record, so it must be logged before the write-back
            ' below replaces it. A blank or missing stored ID is reported as an addition instead
            ' of an old/new pair.
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct) Then
                ' The log shows the box text untrimmed, while the record receives the trimmed
                ' text. A box reading " B200" therefore logs " B200" but stores "B200". Clearing
                ' the box logs an Old line followed by an empty New line.
                l = l & " ** Old Pricing Product ID 1:  " & Project(PCurrent).PricingProduct & CrLf & " ** New Pricing Product ID 1:  " & TextBox82.Text & CrLf
                i = i & " ** Old Pricing Product ID 1:  " & Project(PCurrent).PricingProduct & CrLf & " ** New Pricing Product ID 1:  " & TextBox82.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 1:  " & TextBox82.Text & CrLf
                i = i & " ** Added Pricing Product ID 1:  " & TextBox82.Text & CrLf
            End If
            ' Storing the trimmed text keeps the next comparison stable, so the same padded box
            ' content is not reported again on the following call.
            Project(PCurrent).PricingProduct = Trim(TextBox82.Text)
            ' For product 1 the flag is raised after logging; for products 2 to 9 it is raised
            ' before. Either way it is set by the time the MSRP check reads it.
            bProductChanged = True
        End If
        ' Costs go only to the full log. Example: a cost going from 150 to 175 reads " ** Old
        ' Product 1 Cost:  $150  :  New Product 1 Cost: $175". Numbers are concatenated with no
        ' explicit format.
        If Project(PCurrent).ProductCost <> CCDbl(TextBox78.Text) Then
            ' A stored zero is taken as "never set", so 0 to 150 reads " ** Added Product 1 Cost:
            ' $150". Setting a cost back to zero is still an old/new pair with New $0, since only
            ' the stored value picks the wording.
            If Project(PCurrent).ProductCost <> 0 Then
                l = l & " ** Old Product 1 Cost: " & " " &
                    "$" & Project(PCurrent).ProductCost & "  :  New Product 1 Cost:" & " " & "$" & CCDbl(TextBox78.Text) & CrLf
            Else
                l = l & " ** Added Product 1 Cost: " & " " &
                "$" & CCDbl(TextBox78.Text) & CrLf
            End If

            ' A cost change does not raise bProductChanged. A product whose only change is its
            ' cost therefore adds nothing to the short log, not even a separator.
            Project(PCurrent).ProductCost = CCDbl(TextBox78.Text)
        End If
        ' MSRP changes go to both logs and, unlike costs, always mark the product as changed.
        If Project(PCurrent).ProductPrice <> CCDbl(TextBox79.Text) Then
            ' If the ID did not change, the short log would otherwise show an MSRP line with no
            ' product named, so the current ID from the box is written first as a header. Example:
            ' ID "A100" unchanged and MSRP 20 to 25 gives " ** Pricing Product ID 1:  A100" before
            ' the MSRP line. If the ID did change, its own lines already name it.
            If Not bProductChanged Then i = i & " ** Pricing Product ID 1:  " & TextBox82.Text & CrLf
            ' As with costs, a stored zero selects the Added wording, and any other stored value
            ' gives an old/new pair.
            If Project(PCurrent).ProductPrice <> 0 Then
                l = l & " ** Old Product 1 MSRP: " & "$" & Project(PCurrent).ProductPrice & "  :  New Product 1 MSRP:" & " " &
            "$" & CCDbl(TextBox79.Text) & CrLf
                i = i & " ** Old Product 1 " & prefix & "MSRP: " & "$" & Project(PCurrent).ProductPrice & "  :  New Product 1 MSRP:" & " " &
            "$" & CCDbl(TextBox79.Text) & CrLf
            Else
                l = l & " ** Added Product 1 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox79.Text) & CrLf
                i = i & " ** Added Product 1 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox79.Text) & CrLf
            End If
            ' Raising the flag here makes sure the product's paragraph is closed with a blank line
            ' even when the MSRP is the only change.
            bProductChanged = True
            Project(PCurrent).ProductPrice = CCDbl(TextBox79.Text)
            ' Only product 1 copies its MSRP into SellingCost, and only when the MSRP differs from
            ' the box. A SellingCost set elsewhere therefore stays until product 1's MSRP next
            ' changes.
            Project(PCurrent).SellingCost = Project(PCurrent).ProductPrice
        Else
        End If
        ' The family is handled like the ID: the trimmed box is compared, the untrimmed text is
        ' logged, the trimmed text is stored, and a blank stored value is reported as an addition.
        ' The change goes to both logs.
        If Project(PCurrent).PricingProductFamily <> Trim(TextBox113.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily) Then
                l = l & " ** Old Pricing Product Family 1:  " & Project(PCurrent).PricingProductFamily & CrLf & " ** New Pricing Product Family 1:  " & TextBox113.Text & CrLf
                i = i & " ** Old Pricing Product Family 1:  " & Project(PCurrent).PricingProductFamily & CrLf & " ** New Pricing Product Family 1:  " & TextBox113.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 1:  " & TextBox113.Text & CrLf
                i = i & " ** Added Pricing Product Family 1:  " & TextBox113.Text & CrLf
            End If
            ' The write-back again comes after logging, because the Old line above reads the value
            ' being replaced.
            Project(PCurrent).PricingProductFamily = Trim(TextBox113.Text)
            bProductChanged = True
        End If
        ' Closes product 1's paragraph in the short log with an empty line, but only if something
        ' shown there changed. Without it, consecutive products' lines would run together; a
        ' product with no visible change adds no stray blank line.
        If bProductChanged Then
            i = i & CrLf
        End If
        ' Resetting here keeps a change in product 1 from adding a header or separator to product
        ' 2.
        bProductChanged = False
        prefix = ""
        ' Products 2 to 9 repeat product 1's steps, with a different box layout. Product n uses
        ' TextBox(3n + 77) for its ID, the next two boxes for cost and MSRP, and TextBox(112 + n)
        ' for its family. For example, product 5 uses TextBox92, 93, 94 and 117.
        If Project(PCurrent).PricingProduct2 <> Trim(TextBox83.Text) Then
            ' The flag is raised before logging here, so a changed ID always suppresses the header
            ' line in this product's MSRP check.
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct2) Then
                l = l & " ** Old Pricing Product ID 2:  " & Project(PCurrent).PricingProduct2 & CrLf & " ** New Pricing Product ID 2:  " & TextBox83.Text & CrLf
                i = i & " ** Old Pricing Product ID 2:  " & Project(PCurrent).PricingProduct2 & CrLf & " ** New Pricing Product ID 2:  " & TextBox83.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 2:  " & TextBox83.Text & CrLf
                i = i & " ** Added Pricing Product ID 2:  " & TextBox83.Text & CrLf
            End If
            Project(PCurrent).PricingProduct2 = Trim(TextBox83.Text)
        End If
        ' Product 2's cost follows product 1's rules: full log only, and a stored zero means
        ' Added.
        If Project(PCurrent).ProductCost2 <> CCDbl(TextBox84.Text) Then
            If Project(PCurrent).ProductCost2 <> 0 Then
                l = l & " ** Old Product 2 Cost: " & " " & "$" & Project(PCurrent).ProductCost2 & "  :  New Product 2 Cost:" & " " &
                    "$" & CCDbl(TextBox84.Text) & CrLf
            Else
                l = l & " ** Added Product 2 Cost: " & " " &
                "$" & CCDbl(TextBox84.Text) & CrLf
            End If

            Project(PCurrent).ProductCost2 = CCDbl(TextBox84.Text)
        End If
        ' Product 2's MSRP is written to both logs, with the same zero-means-Added choice.
        If Project(PCurrent).ProductPrice2 <> CCDbl(TextBox85.Text) Then
            ' When the flag is still false, the trimmed box already equals the stored ID, so the
            ' header names the current product, including any spaces typed around it.
            If Not bProductChanged Then i = i & " ** Pricing Product ID 2:  " & TextBox83.Text & CrLf
            If Project(PCurrent).ProductPrice2 <> 0 Then
                l = l & " ** Old Product 2 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice2 & "  :  New Product 2 MSRP:" & " " &
            "$" & CCDbl(TextBox85.Text) & CrLf
                i = i & " ** Old Product 2 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice2 & "  :  New Product 2 MSRP:" & " " &
            "$" & CCDbl(TextBox85.Text) & CrLf
            Else
                l = l & " ** Added Product 2 MSRP: " & " " &
            "$" & CCDbl(TextBox85.Text) & CrLf
                i = i & " ** Added Product 2 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox85.Text) & CrLf
            End If
            ' Ensures the blank separator after product 2 even when only its MSRP changed.
            bProductChanged = True
            ' Unlike product 1, this price is stored only in its own field; SellingCost is not
            ' touched.
            Project(PCurrent).ProductPrice2 = CCDbl(TextBox85.Text)
        Else
        End If
        ' Product 2's family reaches both logs and marks the product as changed, like product 1's.
        If Project(PCurrent).PricingProductFamily2 <> Trim(TextBox114.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily2) Then
                l = l & " ** Old Pricing Product Family 2:  " & Project(PCurrent).PricingProductFamily2 & CrLf & " ** New Pricing Product Family 2:  " & TextBox114.Text & CrLf
                i = i & " ** Old Pricing Product Family 2:  " & Project(PCurrent).PricingProductFamily2 & CrLf & " ** New Pricing Product Family 2:  " & TextBox114.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 2:  " & TextBox114.Text & CrLf
                i = i & " ** Added Pricing Product Family 2:  " & TextBox114.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily2 = Trim(TextBox114.Text)
            bProductChanged = True
        End If
        ' Ends product 2's paragraph in the short log if any of its visible fields changed.
        If bProductChanged Then
            i = i & CrLf
        End If
        ' Starts product 3 with no change recorded.
        bProductChanged = False
        prefix = ""
        ' Product 3 uses TextBox86 for its ID, TextBox87 for cost, TextBox88 for MSRP and
        ' TextBox115 for family.
        If Project(PCurrent).PricingProduct3 <> Trim(TextBox86.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct3) Then
                l = l & " ** Old Pricing Product ID 3:  " & Project(PCurrent).PricingProduct3 & CrLf & " ** New Pricing Product ID 3:  " & TextBox86.Text & CrLf
                i = i & " ** Old Pricing Product ID 3:  " & Project(PCurrent).PricingProduct3 & CrLf & " ** New Pricing Product ID 3:  " & TextBox86.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 3:  " & TextBox86.Text & CrLf
                i = i & " ** Added Pricing Product ID 3:  " & TextBox86.Text & CrLf
            End If
            Project(PCurrent).PricingProduct3 = Trim(TextBox86.Text)
        End If
        ' Product 3's cost goes to the full log only.
        If Project(PCurrent).ProductCost3 <> CCDbl(TextBox87.Text) Then
            If Project(PCurrent).ProductCost3 <> 0 Then
                l = l & " ** Old Product 3 Cost: " & " " & "$" & Project(PCurrent).ProductCost3 & "  :  New Product 3 Cost:" & " " &
                    "$" & CCDbl(TextBox87.Text) & CrLf
            Else
                l = l & " ** Added Product 3 Cost: " & " " &
                "$" & CCDbl(TextBox87.Text) & CrLf
            End If

            Project(PCurrent).ProductCost3 = CCDbl(TextBox87.Text)
        End If
        ' As for the other products, an MSRP change without an ID change gets a header line naming
        ' the product in the short log.
        If Project(PCurrent).ProductPrice3 <> CCDbl(TextBox88.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 3:  " & TextBox86.Text & CrLf
            If Project(PCurrent).ProductPrice3 <> 0 Then
                l = l & " ** Old Product 3 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice3 & "  :  New Product 3 MSRP:" & " " &
            "$" & CCDbl(TextBox88.Text) & CrLf
                i = i & " ** Old Product 3 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice3 & "  :  New Product 3 MSRP:" & " " &
            "$" & CCDbl(TextBox88.Text) & CrLf
            Else
                l = l & " ** Added Product 3 MSRP: " & " " &
            "$" & CCDbl(TextBox88.Text) & CrLf
                i = i & " ** Added Product 3 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox88.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice3 = CCDbl(TextBox88.Text)
        Else
        End If
        ' Product 3's family reaches both logs and marks the product as changed.
        If Project(PCurrent).PricingProductFamily3 <> Trim(TextBox115.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily3) Then
                l = l & " ** Old Pricing Product Family 3:  " & Project(PCurrent).PricingProductFamily3 & CrLf & " ** New Pricing Product Family 3:  " & TextBox115.Text & CrLf
                i = i & " ** Old Pricing Product Family 3:  " & Project(PCurrent).PricingProductFamily3 & CrLf & " ** New Pricing Product Family 3:  " & TextBox115.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 3:  " & TextBox115.Text & CrLf
                i = i & " ** Added Pricing Product Family 3:  " & TextBox115.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily3 = Trim(TextBox115.Text)
            bProductChanged = True
        End If
        ' Ends product 3's paragraph in the short log if anything shown there changed.
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 4 uses TextBox89 for its ID, TextBox90 for cost, TextBox91 for MSRP and
        ' TextBox116 for family.
        If Project(PCurrent).PricingProduct4 <> Trim(TextBox89.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct4) Then
                l = l & " ** Old Pricing Product ID 4:  " & Project(PCurrent).PricingProduct4 & CrLf & " ** New Pricing Product ID 4:  " & TextBox89.Text & CrLf
                i = i & " ** Old Pricing Product ID 4:  " & Project(PCurrent).PricingProduct4 & CrLf & " ** New Pricing Product ID 4:  " & TextBox89.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 4:  " & TextBox89.Text & CrLf
                i = i & " ** Added Pricing Product ID 4:  " & TextBox89.Text & CrLf
            End If
            Project(PCurrent).PricingProduct4 = Trim(TextBox89.Text)
        End If
        If Project(PCurrent).ProductCost4 <> CCDbl(TextBox90.Text) Then
            If Project(PCurrent).ProductCost4 <> 0 Then
                l = l & " ** Old Product 4 Cost: " & " " & "$" & Project(PCurrent).ProductCost4 & "  :  New Product 4 Cost:" & " " &
                    "$" & CCDbl(TextBox90.Text) & CrLf
            Else
                l = l & " ** Added Product 4 Cost: " & " " &
                "$" & CCDbl(TextBox90.Text) & CrLf
            End If

            Project(PCurrent).ProductCost4 = CCDbl(TextBox90.Text)
        End If
        ' Product 4's MSRP goes to both logs; the header line appears only when its ID is
        ' unchanged.
        If Project(PCurrent).ProductPrice4 <> CCDbl(TextBox91.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 4:  " & TextBox89.Text & CrLf
            If Project(PCurrent).ProductPrice4 <> 0 Then
                l = l & " ** Old Product 4 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice4 & "  :  New Product 4 MSRP:" & " " &
            "$" & CCDbl(TextBox91.Text) & CrLf
                i = i & " ** Old Product 4 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice4 & "  :  New Product 4 MSRP:" & " " &
            "$" & CCDbl(TextBox91.Text) & CrLf
            Else
                l = l & " ** Added Product 4 MSRP: " & " " &
            "$" & CCDbl(TextBox91.Text) & CrLf
                i = i & " ** Added Product 4 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox91.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice4 = CCDbl(TextBox91.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily4 <> Trim(TextBox116.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily4) Then
                l = l & " ** Old Pricing Product Family 4:  " & Project(PCurrent).PricingProductFamily4 & CrLf & " ** New Pricing Product Family 4:  " & TextBox116.Text & CrLf
                i = i & " ** Old Pricing Product Family 4:  " & Project(PCurrent).PricingProductFamily4 & CrLf & " ** New Pricing Product Family 4:  " & TextBox116.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 4:  " & TextBox116.Text & CrLf
                i = i & " ** Added Pricing Product Family 4:  " & TextBox116.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily4 = Trim(TextBox116.Text)
            bProductChanged = True
        End If
        ' Ends product 4's paragraph in the short log if anything shown there changed.
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 5 uses TextBox92 for its ID, TextBox93 for cost, TextBox94 for MSRP and
        ' TextBox117 for family.
        If Project(PCurrent).PricingProduct5 <> Trim(TextBox92.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct5) Then
                l = l & " ** Old Pricing Product ID 5:  " & Project(PCurrent).PricingProduct5 & CrLf & " ** New Pricing Product ID 5:  " & TextBox92.Text & CrLf
                i = i & " ** Old Pricing Product ID 5:  " & Project(PCurrent).PricingProduct5 & CrLf & " ** New Pricing Product ID 5:  " & TextBox92.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 5:  " & TextBox92.Text & CrLf
                i = i & " ** Added Pricing Product ID 5:  " & TextBox92.Text & CrLf
            End If
            Project(PCurrent).PricingProduct5 = Trim(TextBox92.Text)
        End If
        If Project(PCurrent).ProductCost5 <> CCDbl(TextBox93.Text) Then
            If Project(PCurrent).ProductCost5 <> 0 Then
                l = l & " ** Old Product 5 Cost: " & " " & "$" & Project(PCurrent).ProductCost5 & "  :  New Product 5 Cost:" & " " &
                    "$" & CCDbl(TextBox93.Text) & CrLf
            Else
                l = l & " ** Added Product 5 Cost: " & " " &
                "$" & CCDbl(TextBox93.Text) & CrLf
            End If

            Project(PCurrent).ProductCost5 = CCDbl(TextBox93.Text)
        End If
        ' Product 5's MSRP goes to both logs; a stored zero gives the Added wording.
        If Project(PCurrent).ProductPrice5 <> CCDbl(TextBox94.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 5:  " & TextBox92.Text & CrLf
            If Project(PCurrent).ProductPrice5 <> 0 Then
                l = l & " ** Old Product 5 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice5 & "  :  New Product 5 MSRP:" & " " &
            "$" & CCDbl(TextBox94.Text) & CrLf
                i = i & " ** Old Product 5 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice5 & "  :  New Product 5 MSRP:" & " " &
            "$" & CCDbl(TextBox94.Text) & CrLf
            Else
                l = l & " ** Added Product 5 MSRP: " & " " &
            "$" & CCDbl(TextBox94.Text) & CrLf
                i = i & " ** Added Product 5 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox94.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice5 = CCDbl(TextBox94.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily5 <> Trim(TextBox117.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily5) Then
                l = l & " ** Old Pricing Product Family 5:  " & Project(PCurrent).PricingProductFamily5 & CrLf & " ** New Pricing Product Family 5:  " & TextBox117.Text & CrLf
                i = i & " ** Old Pricing Product Family 5:  " & Project(PCurrent).PricingProductFamily5 & CrLf & " ** New Pricing Product Family 5:  " & TextBox117.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 5:  " & TextBox117.Text & CrLf
                i = i & " ** Added Pricing Product Family 5:  " & TextBox117.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily5 = Trim(TextBox117.Text)
            bProductChanged = True
        End If
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 6 uses TextBox95 for its ID, TextBox96 for cost, TextBox97 for MSRP and
        ' TextBox118 for family.
        If Project(PCurrent).PricingProduct6 <> Trim(TextBox95.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct6) Then
                l = l & " ** Old Pricing Product ID 6:  " & Project(PCurrent).PricingProduct6 & CrLf & " ** New Pricing Product ID 6:  " & TextBox95.Text & CrLf
                i = i & " ** Old Pricing Product ID 6:  " & Project(PCurrent).PricingProduct6 & CrLf & " ** New Pricing Product ID 6:  " & TextBox95.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 6:  " & TextBox95.Text & CrLf
                i = i & " ** Added Pricing Product ID 6:  " & TextBox95.Text & CrLf
            End If
            Project(PCurrent).PricingProduct6 = Trim(TextBox95.Text)
        End If
        If Project(PCurrent).ProductCost6 <> CCDbl(TextBox96.Text) Then
            If Project(PCurrent).ProductCost6 <> 0 Then
                l = l & " ** Old Product 6 Cost: " & " " & "$" & Project(PCurrent).ProductCost6 & "  :  New Product 6 Cost:" & " " &
                    "$" & CCDbl(TextBox96.Text) & CrLf
            Else
                l = l & " ** Added Product 6 Cost: " & " " &
                "$" & CCDbl(TextBox96.Text) & CrLf
            End If

            Project(PCurrent).ProductCost6 = CCDbl(TextBox96.Text)
        End If
        ' Product 6's MSRP goes to both logs, preceded by an ID header when the ID did not change.
        If Project(PCurrent).ProductPrice6 <> CCDbl(TextBox97.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 6:  " & TextBox95.Text & CrLf
            If Project(PCurrent).ProductPrice6 <> 0 Then
                l = l & " ** Old Product 6 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice6 & "  :  New Product 6 MSRP:" & " " &
            "$" & CCDbl(TextBox97.Text) & CrLf
                i = i & " ** Old Product 6 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice6 & "  :  New Product 6 MSRP:" & " " &
            "$" & CCDbl(TextBox97.Text) & CrLf
            Else
                l = l & " ** Added Product 6 MSRP: " & " " &
            "$" & CCDbl(TextBox97.Text) & CrLf
                i = i & " ** Added Product 6 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox97.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice6 = CCDbl(TextBox97.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily6 <> Trim(TextBox118.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily6) Then
                l = l & " ** Old Pricing Product Family 6:  " & Project(PCurrent).PricingProductFamily6 & CrLf & " ** New Pricing Product Family 6:  " & TextBox118.Text & CrLf
                i = i & " ** Old Pricing Product Family 6:  " & Project(PCurrent).PricingProductFamily6 & CrLf & " ** New Pricing Product Family 6:  " & TextBox118.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 6:  " & TextBox118.Text & CrLf
                i = i & " ** Added Pricing Product Family 6:  " & TextBox118.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily6 = Trim(TextBox118.Text)
            bProductChanged = True
        End If
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 7 uses TextBox98 for its ID, TextBox99 for cost, TextBox100 for MSRP and
        ' TextBox119 for family.
        If Project(PCurrent).PricingProduct7 <> Trim(TextBox98.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct7) Then
                l = l & " ** Old Pricing Product ID 7:  " & Project(PCurrent).PricingProduct7 & CrLf & " ** New Pricing Product ID 7:  " & TextBox98.Text & CrLf
                i = i & " ** Old Pricing Product ID 7:  " & Project(PCurrent).PricingProduct7 & CrLf & " ** New Pricing Product ID 7:  " & TextBox98.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 7:  " & TextBox98.Text & CrLf
                i = i & " ** Added Pricing Product ID 7:  " & TextBox98.Text & CrLf
            End If
            Project(PCurrent).PricingProduct7 = Trim(TextBox98.Text)
        End If
        If Project(PCurrent).ProductCost7 <> CCDbl(TextBox99.Text) Then
            If Project(PCurrent).ProductCost7 <> 0 Then
                l = l & " ** Old Product 7 Cost: " & " " & "$" & Project(PCurrent).ProductCost7 & "  :  New Product 7 Cost:" & " " &
                    "$" & CCDbl(TextBox99.Text) & CrLf
            Else
                l = l & " ** Added Product 7 Cost: " & " " &
                "$" & CCDbl(TextBox99.Text) & CrLf
            End If

            Project(PCurrent).ProductCost7 = CCDbl(TextBox99.Text)
        End If
        ' Product 7's MSRP goes to both logs, preceded by an ID header when the ID did not change.
        If Project(PCurrent).ProductPrice7 <> CCDbl(TextBox100.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 7:  " & TextBox98.Text & CrLf
            If Project(PCurrent).ProductPrice7 <> 0 Then
                l = l & " ** Old Product 7 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice7 & "  :  New Product 7 MSRP:" & " " &
            "$" & CCDbl(TextBox100.Text) & CrLf
                i = i & " ** Old Product 7 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice7 & "  :  New Product 7 MSRP:" & " " &
            "$" & CCDbl(TextBox100.Text) & CrLf
            Else
                l = l & " ** Added Product 7 MSRP: " & " " &
            "$" & CCDbl(TextBox100.Text) & CrLf
                i = i & " ** Added Product 7 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox100.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice7 = CCDbl(TextBox100.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily7 <> Trim(TextBox119.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily7) Then
                l = l & " ** Old Pricing Product Family 7:  " & Project(PCurrent).PricingProductFamily7 & CrLf & " ** New Pricing Product Family 7:  " & TextBox119.Text & CrLf
                i = i & " ** Old Pricing Product Family 7:  " & Project(PCurrent).PricingProductFamily7 & CrLf & " ** New Pricing Product Family 7:  " & TextBox119.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 7:  " & TextBox119.Text & CrLf
                i = i & " ** Added Pricing Product Family 7:  " & TextBox119.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily7 = Trim(TextBox119.Text)
            bProductChanged = True
        End If
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 8 uses TextBox101 for its ID, TextBox102 for cost, TextBox103 for MSRP and
        ' TextBox120 for family.
        If Project(PCurrent).PricingProduct8 <> Trim(TextBox101.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct8) Then
                l = l & " ** Old Pricing Product ID 8:  " & Project(PCurrent).PricingProduct8 & CrLf & " ** New Pricing Product ID 8:  " & TextBox101.Text & CrLf
                i = i & " ** Old Pricing Product ID 8:  " & Project(PCurrent).PricingProduct8 & CrLf & " ** New Pricing Product ID 8:  " & TextBox101.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 8:  " & TextBox101.Text & CrLf
                i = i & " ** Added Pricing Product ID 8:  " & TextBox101.Text & CrLf
            End If
            Project(PCurrent).PricingProduct8 = Trim(TextBox101.Text)
        End If
        If Project(PCurrent).ProductCost8 <> CCDbl(TextBox102.Text) Then
            If Project(PCurrent).ProductCost8 <> 0 Then
                l = l & " ** Old Product 8 Cost: " & " " & "$" & Project(PCurrent).ProductCost8 & "  :  New Product 8 Cost:" & " " &
                    "$" & CCDbl(TextBox102.Text) & CrLf
            Else
                l = l & " ** Added Product 8 Cost: " & " " &
                "$" & CCDbl(TextBox102.Text) & CrLf
            End If

            Project(PCurrent).ProductCost8 = CCDbl(TextBox102.Text)
        End If
        ' Product 8's MSRP goes to both logs, preceded by an ID header when the ID did not change.
        If Project(PCurrent).ProductPrice8 <> CCDbl(TextBox103.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 8:  " & TextBox101.Text & CrLf
            If Project(PCurrent).ProductPrice8 <> 0 Then
                l = l & " ** Old Product 8 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice8 & "  :  New Product 8 MSRP:" & " " &
            "$" & CCDbl(TextBox103.Text) & CrLf
                i = i & " ** Old Product 8 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice8 & "  :  New Product 8 MSRP:" & " " &
            "$" & CCDbl(TextBox103.Text) & CrLf
            Else
                l = l & " ** Added Product 8 MSRP: " & " " &
            "$" & CCDbl(TextBox103.Text) & CrLf
                i = i & " ** Added Product 8 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox103.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice8 = CCDbl(TextBox103.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily8 <> Trim(TextBox120.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily8) Then
                l = l & " ** Old Pricing Product Family 8:  " & Project(PCurrent).PricingProductFamily8 & CrLf & " ** New Pricing Product Family 8:  " & TextBox120.Text & CrLf
                i = i & " ** Old Pricing Product Family 8:  " & Project(PCurrent).PricingProductFamily8 & CrLf & " ** New Pricing Product Family 8:  " & TextBox120.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 8:  " & TextBox120.Text & CrLf
                i = i & " ** Added Pricing Product Family 8:  " & TextBox120.Text & CrLf
            End If
            ' Here the flag is raised before the family is stored rather than after; neither step
            ' depends on the other, so the order has no effect.
            bProductChanged = True
            Project(PCurrent).PricingProductFamily8 = Trim(TextBox120.Text)
        End If
        If bProductChanged Then
            i = i & CrLf
        End If
        bProductChanged = False
        prefix = ""
        ' Product 9 uses TextBox104 for its ID, TextBox105 for cost, TextBox106 for MSRP and
        ' TextBox121 for family.
        If Project(PCurrent).PricingProduct9 <> Trim(TextBox104.Text) Then
            bProductChanged = True
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProduct9) Then
                l = l & " ** Old Pricing Product ID 9:  " & Project(PCurrent).PricingProduct9 & CrLf & " ** New Pricing Product ID 9:  " & TextBox104.Text & CrLf
                i = i & " ** Old Pricing Product ID 9:  " & Project(PCurrent).PricingProduct9 & CrLf & " ** New Pricing Product ID 9:  " & TextBox104.Text & CrLf
            Else
                l = l & " ** Added Pricing Product ID 9:  " & TextBox104.Text & CrLf
                i = i & " ** Added Pricing Product ID 9:  " & TextBox104.Text & CrLf
            End If
            Project(PCurrent).PricingProduct9 = Trim(TextBox104.Text)
        End If
        If Project(PCurrent).ProductCost9 <> CCDbl(TextBox105.Text) Then
            If Project(PCurrent).ProductCost9 <> 0 Then
                l = l & " ** Old Product 9 Cost: " & " " & "$" & Project(PCurrent).ProductCost9 & "  :  New Product 9 Cost:" & " " &
                    "$" & CCDbl(TextBox105.Text) & CrLf
            Else
                l = l & " ** Added Product 9 Cost: " & " " &
                "$" & CCDbl(TextBox105.Text) & CrLf
            End If

            Project(PCurrent).ProductCost9 = CCDbl(TextBox105.Text)
        End If
        ' Product 9's MSRP goes to both logs, preceded by an ID header when the ID did not change.
        If Project(PCurrent).ProductPrice9 <> CCDbl(TextBox106.Text) Then
            If Not bProductChanged Then i = i & " ** Pricing Product ID 9:  " & TextBox104.Text & CrLf
            If Project(PCurrent).ProductPrice9 <> 0 Then
                l = l & " ** Old Product 9 MSRP: " & " " & "$" & Project(PCurrent).ProductPrice9 & "  :  New Product 9 MSRP:" & " " &
            "$" & CCDbl(TextBox106.Text) & CrLf
                i = i & " ** Old Product 9 " & prefix & "MSRP: " & " " & "$" & Project(PCurrent).ProductPrice9 & "  :  New Product 9 MSRP:" & " " &
            "$" & CCDbl(TextBox106.Text) & CrLf
            Else
                l = l & " ** Added Product 9 MSRP: " & " " &
            "$" & CCDbl(TextBox106.Text) & CrLf
                i = i & " ** Added Product 9 " & prefix & "MSRP: " & " " &
            "$" & CCDbl(TextBox106.Text) & CrLf
            End If
            bProductChanged = True
            Project(PCurrent).ProductPrice9 = CCDbl(TextBox106.Text)
        Else
        End If
        If Project(PCurrent).PricingProductFamily9 <> Trim(TextBox121.Text) Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingProductFamily9) Then
                l = l & " ** Old Pricing Product Family 9:  " & Project(PCurrent).PricingProductFamily9 & CrLf & " ** New Pricing Product Family 9:  " & TextBox121.Text & CrLf
                i = i & " ** Old Pricing Product Family 9:  " & Project(PCurrent).PricingProductFamily9 & CrLf & " ** New Pricing Product Family 9:  " & TextBox121.Text & CrLf
            Else
                l = l & " ** Added Pricing Product Family 9:  " & TextBox121.Text & CrLf
                i = i & " ** Added Pricing Product Family 9:  " & TextBox121.Text & CrLf
            End If
            Project(PCurrent).PricingProductFamily9 = Trim(TextBox121.Text)
            bProductChanged = True
        End If
        ' The flag is not read after this point, so product 9 needs no reset.
        If bProductChanged Then
            i = i & CrLf
        End If
        ' The formula is compared without trimming, so whitespace-only edits count as changes. It
        ' goes to the full log only. The old and new text each start on their own line, since the
        ' formula may span several lines.
        If Project(PCurrent).PricingFormula <> TextBox80.Text Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingFormula) Then
                l = l & " ** Old Pricing Formula:  " & CrLf & Project(PCurrent).PricingFormula & CrLf & " ** New Pricing Formula:  " & CrLf & TextBox80.Text & CrLf
            Else
                l = l & " ** Added Pricing Formula:  " & CrLf & TextBox80.Text & CrLf
            End If
            Project(PCurrent).PricingFormula = TextBox80.Text
        End If
        ' The rationale is compared untrimmed and goes to both logs. In the full log the new text
        ' follows its label on the same line, while the old text starts on the next line.
        If Project(PCurrent).PricingReasoning <> TextBox81.Text Then
            If Not String.IsNullOrWhiteSpace(Project(PCurrent).PricingReasoning) Then
                l = l & " ** Old Pricing Rationale:  " & CrLf & Project(PCurrent).PricingReasoning & CrLf & " ** New Pricing Rationale:  " & TextBox81.Text & CrLf
                ' The leading CrLf sets the rationale apart from the last product paragraph in the
                ' short log. Together with a closing blank line from product 9, it leaves two
                ' empty lines.
                i = i & CrLf & " ** Old Pricing Rationale:  " & CrLf & Project(PCurrent).PricingReasoning & CrLf & " ** New Pricing Rationale:  " & TextBox81.Text & CrLf
            Else
                l = l & " ** Added Pricing Rationale:  " & CrLf & TextBox81.Text & CrLf
                i = i & CrLf & " ** Added Pricing Rationale:  " & CrLf & TextBox81.Text & CrLf
            End If
            Project(PCurrent).PricingReasoning = TextBox81.Text
        End If
        ' The total prototype cost goes to both logs, with a leading empty line in the short log.
        ' A stored zero again selects the Added wording.
        If Project(PCurrent).TotalProtoCost <> CCDbl(TextBox107.Text) Then
            If Project(PCurrent).TotalProtoCost <> 0 Then
                l = l & " ** Old Total Protype Cost: " & " " & "$" & Project(PCurrent).TotalProtoCost & "  :  New Total Prototype Cost:" & " " &
                    "$" & CCDbl(TextBox107.Text) & CrLf
                i = i & CrLf & " ** Old Total Protype Cost: " & " " & "$" & Project(PCurrent).TotalProtoCost & "  :  New Total Prototype Cost:" & " " &
                    "$" & CCDbl(TextBox107.Text) & CrLf
            Else
                l = l & " ** Added Total Prototype Cost: " & " " &
                "$" & CCDbl(TextBox107.Text) & CrLf
                i = i & CrLf & " ** Added Total Prototype Cost: " & " " &
                "$" & CCDbl(TextBox107.Text) & CrLf
            End If
            ' Last write-back. Every compared field now matches its box, apart from any statement
            ' skipped by an error.
            Project(PCurrent).TotalProtoCost = CCDbl(TextBox107.Text)
        End If
        ' Example: if only product 1's cost went from 150 to 175, the result is that one cost line
        ' plus CrLf, then ChrW(2), then an empty short log. If nothing changed, the result is
        ' ChrW(2) alone.
        Return l & ChrW(2) & i
    End Function

End Class
