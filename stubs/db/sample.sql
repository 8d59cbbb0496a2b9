-- Sample data for the database stand-in: company 1 (fiscal year from April, month-end closing),
-- three stores, four makers (maker 104 has no purchases; store 3 buys nothing from maker 103),
-- and daily purchases for every day from 800 days back to today, so every period and the same
-- period a year earlier find data. Each figure is a fixed function of the date, store and maker.
INSERT INTO systm (kaisya, hajime, sime) VALUES (1, 4, 31);
INSERT INTO tenpo (kaisya, tenpo, tenpo_nm) VALUES (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '郊外店');
INSERT INTO maker (kaisya, maker, maker_nm) VALUES
 (1, 101, '東西食品'), (1, 102, '南北製菓'), (1, 103, '日本飲料'), (1, 104, '山川雑貨');

INSERT INTO sirzm (sir_date, tenpo, dbnri, bunri, bumon, siire, maker, class, syohin,
                   sir_kosu, sir_ukei, sir_dkei, sir_h_kosu, sir_h_ukei, sir_h_dkei,
                   sir_n_dkei, sir_b_ukei)
SELECT to_char(d, 'YYYYMMDD')::integer, t, 1, 10, 100, 1000 + m, m, 1, m * 1000 + 1,
       k, k * m * 15, k * (m - 50) * 10,
       r, r * m * 15, r * (m - 50) * 10,
       CASE WHEN extract(day FROM d)::integer % 10 = 0 THEN -5 ELSE 0 END,
       CASE WHEN extract(day FROM d)::integer % 6 = 0 THEN -20 ELSE 0 END
FROM generate_series(current_date - 800, current_date, interval '1 day') AS d,
     (VALUES (1), (2), (3)) AS ts(t),
     (VALUES (101), (102), (103)) AS ms(m),
     LATERAL (SELECT 1 + (extract(day FROM d)::integer + t + m) % 4 AS k,
                     CASE WHEN extract(day FROM d)::integer % 7 = 0 THEN -1 ELSE 0 END AS r) AS f
WHERE NOT (t = 3 AND m = 103);
