Select P.Code As ProductCode, P.Name As Product, P.PackQuantity, P.Company, P.Unit As Product_Group,
Sum(D.Quantity) As Quantity, Sum(D.Bonus) As Bonus, Sum(D.Amount) As Amount
From SalesDetail D
Inner Join Sales S On S.SaleID = D.SaleID
Inner Join ProductsManager P On P.Code = D.ProductCode
Where S.SaleDate >= @startdate And S.SaleDate < @enddate And @companycondition
Group By P.Code, P.Name, P.PackQuantity, P.Company, P.Unit
Order By P.Company, P.Name
