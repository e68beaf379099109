' Stand-in for the FarPoint Spread grid (FarPoint.Win.Spread and below): not served by any registry.
