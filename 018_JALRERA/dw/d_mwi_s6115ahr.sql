-- The manufacturers of an article.
SELECT art, her, txt FROM s6115ahr
