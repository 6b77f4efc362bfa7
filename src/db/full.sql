-- Rows of PDACookbookPlus_full.mdb, loaded after schema.sql. Keys are what CreateKey makes of the
-- shown text (lower case, no "*" or "'"); quantity keys are CreateKey(scaleIngr(qty, 1, False)).
-- Ingredients and nutrition are stored as "qty|unit|item~" per row, categories as "Name~".
INSERT INTO PDACookbookRecipes (REC_ID,REC_STATUS,[Key],Name,Category,Serves,Ingredients,Instructions,Nutrition,Rating,Source,PrepTime,Picture) VALUES
 (0,0,'banana bread','Banana Bread','Breads~','8',
  '3|med|bananas~1/3|c|butter~3/4|c|sugar~1|lg|egg~1|tsp|baking soda~1 1/2|c|all-purpose flour~',
  'Heat the oven to 350 F and butter a loaf pan.' || char(13,10) || 'Mash the bananas, stir in the melted butter, sugar, egg and baking soda.' || char(13,10) || 'Fold in the flour and bake for 60 minutes.',
  '240||Calories~8|g|Total Fat~3|g|Protein~', 'Excellent','Grandma''s Kitchen','15 min',''),
 (0,0,'chicken noodle soup','Chicken Noodle Soup','Soups~','6',
  '1|lb|chicken breast~8|c|chicken broth~2|c|egg noodles~2|med|carrots~1|med|onion~1/2|tsp|salt~',
  'Simmer the chicken in the broth for 20 minutes, then shred it.' || char(13,10) || 'Add the sliced carrots and chopped onion and cook 10 minutes.' || char(13,10) || 'Add the noodles and salt and cook until tender.',
  '210||Calories~5|g|Total Fat~22|g|Protein~', 'Very Good','Family Favorite','20 min',''),
 (0,0,'tomato basil soup','Tomato Basil Soup','Soups~','4',
  '2|can|diced tomatoes~1|med|onion~2|clove|garlic~2|tbsp|olive oil~1|tbsp|dried basil~1/2|c|milk~1/2|tsp|salt~',
  'Cook the onion and garlic in the oil until soft.' || char(13,10) || 'Add the tomatoes and basil and simmer 15 minutes.' || char(13,10) || 'Blend smooth, stir in the milk and salt.',
  '150||Calories~8|g|Total Fat~4|g|Protein~', 'Good','Cookbook Club','10 min',''),
 (0,0,'buttermilk pancakes','Buttermilk Pancakes','Breakfast~Breads~','4',
  '2|c|all-purpose flour~2|tbsp|sugar~2|tsp|baking powder~1/2|tsp|salt~2|c|milk~2|lg|egg~3|tbsp|butter~',
  'Whisk the dry ingredients together.' || char(13,10) || 'Beat in the milk, eggs and melted butter.' || char(13,10) || 'Cook 1/4 cup at a time on a hot griddle.',
  '320||Calories~12|g|Total Fat~9|g|Protein~', 'Excellent','Family Favorite','10 min',''),
 (0,0,'chocolate chip cookies','Chocolate Chip Cookies','Desserts~','24',
  '2 1/4|c|all-purpose flour~1|tsp|baking soda~1|c|butter~3/4|c|sugar~2|lg|egg~2|c|chocolate chips~',
  'Heat the oven to 375 F.' || char(13,10) || 'Cream the butter and sugar, beat in the eggs, then the flour and baking soda.' || char(13,10) || 'Stir in the chips and bake spoonfuls for 10 minutes.',
  '110||Calories~6|g|Total Fat~1|g|Protein~', 'Excellent','Grandma''s Kitchen','20 min',''),
 (0,0,'spaghetti with meat sauce','Spaghetti with Meat Sauce','Main Dishes~','6',
  '1|lb|ground beef~1|med|onion~2|clove|garlic~3|c|tomato sauce~1|tsp|dried basil~1|lb|spaghetti~',
  'Brown the beef with the onion and garlic.' || char(13,10) || 'Add the tomato sauce and basil and simmer 30 minutes.' || char(13,10) || 'Serve over the cooked spaghetti.',
  '520||Calories~18|g|Total Fat~28|g|Protein~', 'Very Good','Cookbook Club','15 min','');
INSERT INTO PDACookbookCat VALUES (0,0,'breads','Breads'),(0,0,'breakfast','Breakfast'),(0,0,'desserts','Desserts'),
 (0,0,'main dishes','Main Dishes'),(0,0,'salads','Salads'),(0,0,'soups','Soups');
INSERT INTO PDACookbookSource VALUES (0,0,'cookbook club','Cookbook Club'),(0,0,'family favorite','Family Favorite'),
 (0,0,'grandmas kitchen','Grandma''s Kitchen');
INSERT INTO PDACookbookRating VALUES (0,0,'excellent','Excellent'),(0,0,'very good','Very Good'),(0,0,'good','Good'),(0,0,'fair','Fair');
INSERT INTO PDACookbookAisle VALUES (0,0,'baking','Baking'),(0,0,'canned goods','Canned Goods'),(0,0,'dairy','Dairy'),
 (0,0,'meat','Meat'),(0,0,'pasta','Pasta'),(0,0,'produce','Produce'),(0,0,'spices','Spices');
INSERT INTO PDACookbookStore VALUES (0,0,'farmers market','Farmers Market'),(0,0,'grocery store','Grocery Store');
INSERT INTO PDACookbookMeal VALUES (0,0,'breakfast','Breakfast'),(0,0,'lunch','Lunch'),(0,0,'dinner','Dinner'),(0,0,'snack','Snack');
INSERT INTO PDACookbookQty VALUES (0,0,'0000.2500','1/4'),(0,0,'0000.3333','1/3'),(0,0,'0000.5000','1/2'),(0,0,'0000.7500','3/4'),
 (0,0,'0001.0000','1'),(0,0,'0001.5000','1 1/2'),(0,0,'0002.0000','2'),(0,0,'0003.0000','3'),(0,0,'0004.0000','4');
INSERT INTO PDACookbookUnits VALUES (0,0,'c','c'),(0,0,'can','can'),(0,0,'clove','clove'),(0,0,'head','head'),(0,0,'lb','lb'),
 (0,0,'lg','lg'),(0,0,'med','med'),(0,0,'oz','oz'),(0,0,'pinch','pinch'),(0,0,'pkg','pkg'),(0,0,'tbsp','tbsp'),(0,0,'tsp','tsp');
INSERT INTO PDACookbookNtrn VALUES (0,0,'calories','Calories'),(0,0,'carbohydrates','Carbohydrates'),(0,0,'fiber','Fiber'),
 (0,0,'protein','Protein'),(0,0,'sodium','Sodium'),(0,0,'total fat','Total Fat');
INSERT INTO PDACookbookIngr VALUES
 (0,0,'all-purpose flour','all-purpose flour','Baking','Grocery Store'),(0,0,'baking powder','baking powder','Baking','Grocery Store'),
 (0,0,'baking soda','baking soda','Baking','Grocery Store'),(0,0,'bananas','bananas','Produce','Farmers Market'),
 (0,0,'butter','butter','Dairy','Grocery Store'),(0,0,'carrots','carrots','Produce','Farmers Market'),
 (0,0,'chicken breast','chicken breast','Meat','Grocery Store'),(0,0,'chicken broth','chicken broth','Canned Goods','Grocery Store'),
 (0,0,'chocolate chips','chocolate chips','Baking','Grocery Store'),(0,0,'diced tomatoes','diced tomatoes','Canned Goods','Grocery Store'),
 (0,0,'dried basil','dried basil','Spices','Grocery Store'),(0,0,'egg','egg','Dairy','Grocery Store'),
 (0,0,'egg noodles','egg noodles','Pasta','Grocery Store'),(0,0,'garlic','garlic','Produce','Farmers Market'),
 (0,0,'ground beef','ground beef','Meat','Grocery Store'),(0,0,'milk','milk','Dairy','Grocery Store'),
 (0,0,'olive oil','olive oil','Baking','Grocery Store'),(0,0,'onion','onion','Produce','Farmers Market'),
 (0,0,'salt','salt','Spices','Grocery Store'),(0,0,'spaghetti','spaghetti','Pasta','Grocery Store'),
 (0,0,'sugar','sugar','Baking','Grocery Store'),(0,0,'tomato sauce','tomato sauce','Canned Goods','Grocery Store');
INSERT INTO PDACookbookPrefs VALUES (0,0,'serves','4'),(0,0,'scaling','fraction'),(0,0,'ingredients','columns'),
 (0,0,'instructions','locked'),
 (0,0,'equivalents','3 tsp = 1 tbsp\n4 tbsp = 1/4 c\n16 tbsp = 1 c\n2 c = 1 pt\n2 pt = 1 qt\n4 qt = 1 gal\n16 oz = 1 lb');
