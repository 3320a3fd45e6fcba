-- Daily weather in PRZM's .dvf layout, made by the build, 106 characters a line: " MMDDYY",
-- nine 10-wide fields and a 9-wide last one
-- (precipitation cm, pan evaporation cm, mean temperature C, wind cm/s, solar radiation ly,
-- maximum and minimum temperature C, relative humidity %, dew point C, 30-day mean temperature C)
-- for each day from 1961-01-01 to the end of @last, with Windows line ends. A Mediterranean
-- climate: wet winters, dry summers; the day's values vary by a hash of the day and @station.
WITH RECURSIVE d(n) AS (
  SELECT 0 UNION ALL SELECT n + 1 FROM d
  WHERE n < julianday(@last || '-12-31') - julianday('1961-01-01')),
w AS (
  SELECT n, date('1961-01-01', '+' || n || ' days') AS day,
         2 * pi() * (strftime('%j', date('1961-01-01', '+' || n || ' days')) - 15) / 365.25 AS season,
         ((n * 2654435761 + @station) % 1000003) / 1000003.0 AS u1,
         ((n * 40503 + @station * 7) % 999983) / 999983.0 AS u2,
         ((n * 69069 + 12345) % 65537) / 65537.0 AS u3
  FROM d),
v AS (
  SELECT day,
         CASE WHEN u1 < 0.02 + 0.26 * max(0, cos(season)) THEN -1.0 * ln(max(u2, 0.001)) ELSE 0 END AS prcp,
         11 - 8 * cos(season) + 4 * (u3 - 0.5) AS temp, u3
  FROM w)
SELECT printf(' %s%10.2f%10.2f%10.1f%10.1f%10.1f%10.1f%10.1f%10.1f%10.1f%9.1f',
              strftime('%m%d', day) || substr(strftime('%Y', day), 3, 2), prcp, max(0.05, 0.3 + 0.025 * temp - 0.2 * (prcp > 0)),
              temp, 200 + 150 * u3, 350 + 250 * (temp - 3) / 16 - 120 * (prcp > 0),
              temp + 7, temp - 7, 55 + 30 * (prcp > 0), temp - 5, 11 - 8 * cos(2 * pi() * (strftime('%j', day) - 30) / 365.25))
       || char(13)
FROM v;
