-- The base of airports: the schema and the rows. Text columns compare without regard to case, as in Access.
CREATE TABLE base (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    IATA TEXT COLLATE NOCASE, ICAO TEXT COLLATE NOCASE, Airport TEXT COLLATE NOCASE,
    Country TEXT, City TEXT, GMT TEXT, ISO TEXT, Latitude REAL, Longitude REAL, See INTEGER,
    RunN1 TEXT, RunL1 INTEGER, RunM1 TEXT, RunN2 TEXT, RunL2 INTEGER, RunM2 TEXT, RunN3 TEXT, RunL3 INTEGER, RunM3 TEXT,
    RunN4 TEXT, RunL4 INTEGER, RunM4 TEXT, RunN5 TEXT, RunL5 INTEGER, RunM5 TEXT
);
INSERT INTO base (IATA, ICAO, Airport, Country, City, GMT, ISO, Latitude, Longitude, See, RunN1, RunL1, RunM1, RunN2, RunL2, RunM2, RunN3, RunL3, RunM3, RunN4, RunL4, RunM4) VALUES
('SVO', 'UUEE', 'Шереметьево', 'Россия', 'Москва', '+3', 'RU', 55.9726, 37.4146, 192, '06L/24R', 3550, 'бетон', '06R/24L', 3700, 'бетон', '06C/24C', 3200, 'бетон', NULL, NULL, NULL),
('DME', 'UUDD', 'Домодедово', 'Россия', 'Москва', '+3', 'RU', 55.4088, 37.9063, 179, '14R/32L', 3794, 'бетон', '14L/32R', 3500, 'бетон', NULL, NULL, NULL, NULL, NULL, NULL),
('LED', 'ULLI', 'Пулково', 'Россия', 'Санкт-Петербург', '+3', 'RU', 59.8003, 30.2625, 24, '10R/28L', 3780, 'асфальт', '10L/28R', 3397, 'асфальт', NULL, NULL, NULL, NULL, NULL, NULL),
('JFK', 'KJFK', 'Джон Кеннеди', 'США', 'Нью-Йорк', '-5', 'US', 40.6398, -73.7789, 4, '04L/22R', 3682, 'асфальт', '04R/22L', 2560, 'асфальт', '13L/31R', 3048, 'асфальт', '13R/31L', 4423, 'бетон'),
('SYD', 'YSSY', 'Кингсфорд Смит', 'Австралия', 'Сидней', '+10', 'AU', -33.9461, 151.1772, 6, '16R/34L', 3962, 'асфальт', '07/25', 2530, 'асфальт', '16L/34R', 2438, 'асфальт', NULL, NULL, NULL),
('GIG', 'SBGL', 'Галеан', 'Бразилия', 'Рио-де-Жанейро', '-3', 'BR', -22.8099, -43.2506, 9, '10/28', 4000, 'асфальт', '15/33', 3180, 'асфальт', NULL, NULL, NULL, NULL, NULL, NULL),
('LHR', 'EGLL', 'Хитроу', 'Великобритания', 'Лондон', '0', 'GB', 51.4700, -0.4543, 25, '09L/27R', 3902, 'асфальт', '09R/27L', 3660, 'асфальт', NULL, NULL, NULL, NULL, NULL, NULL),
('CDG', 'LFPG', 'Шарль-де-Голль', 'Франция', 'Париж', '+1', 'FR', 49.0097, 2.5479, 119, '08L/26R', 4215, 'асфальт', '08R/26L', 2700, 'асфальт', '09L/27R', 2700, 'бетон', '09R/27L', 4200, 'бетон');
